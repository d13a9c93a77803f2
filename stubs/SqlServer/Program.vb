' Stands in for SQL Server: starts the TDS listener on 127.0.0.1 over SQLite databases made from the project's T-SQL scripts.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Module Server
  Public DataDir As String = "data"
  Public Scripts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
  Public Dbs As New Dictionary(Of String, Db)(StringComparer.OrdinalIgnoreCase)
  ''' <summary>
  ''' Tds takes this lock around each batch and RPC, so all sessions run one request at a time,
  ''' unlike SQL Server, which runs sessions concurrently.
  ''' </summary>
  Public ReadOnly Lock As New Object

  Public Function GetDb(name As String) As Db
    Dim d As Db = Nothing
    If Dbs.TryGetValue(name, d) Then Return d
    Dim p = Path.Combine(DataDir, name & ".db")
    If Not Scripts.ContainsKey(name) AndAlso Not File.Exists(p) Then Throw New SqlErr("Cannot open database """ & name & """ requested by the login. The login failed.", 4060)
    If Scripts.ContainsKey(name) Then name = Scripts.Keys.First(Function(k) String.Equals(k, name, StringComparison.OrdinalIgnoreCase))
    d = New Db(name, p)
    Dbs(name) = d
    d.Init(If(Scripts.ContainsKey(name), Scripts(name), Nothing))
    Return d
  End Function

  Sub Main(args As String())
    Dim port = 14330
    For i = 0 To args.Length - 2
      Select Case args(i)
        Case "--port" : port = CInt(args(i + 1))
        Case "--data" : DataDir = args(i + 1)
        Case "--scripts"
          For Each d In Directory.GetDirectories(args(i + 1))
            Scripts(Path.GetFileName(d)) = d
          Next
      End Select
    Next
    Directory.CreateDirectory(DataDir)
    For Each n In Scripts.Keys.ToList : GetDb(n) : Next
    Dim l As New TcpListener(IPAddress.Loopback, port)
    l.Start()
    Console.WriteLine("listening")
    Console.Out.Flush()
    While True
      Dim c = l.AcceptTcpClient
      c.NoDelay = True
      Dim t As New Threading.Thread(AddressOf New Session(c).Run) With {.IsBackground = True}
      t.Start()
    End While
  End Sub
End Module
