' Downloads one HTTP resource to a file synchronously and reports progress through events as it
' goes. Callers set SourceURL, DestPath and optionally Referer, either directly or through a
' constructor, then call DownloadFile. DownloadFile moves Status from Idle through Connecting,
' Connected and Downloading to Completed, or to ErrorOccured with the message kept in
' ErrorDescription. StatusChanged fires on every transition and ProgressChanged fires once per
' chunk, both on the calling thread, and the three settable properties refuse changes while a
' transfer is running.
Imports System.Net
Imports System.IO

Public Class DownloadWorker
    ''' <summary>
    ''' These values run in the order ChangeStatus moves through them; Idle is the zero value, so a
    ''' worker built by either argument constructor also starts Idle.
    ''' </summary>
    Enum DownLoadStatus
        Idle
        Connecting
        Connected
        Downloading
        Completed
        ErrorOccured
    End Enum

    Public Sub New()
        _status = DownLoadStatus.Idle
    End Sub

    Public Sub New(ByVal sSourceURL As String, ByVal sDestPath As String)
        _sourceURL = sSourceURL
        _destPath = sDestPath
    End Sub

    Public Sub New(ByVal sSourceURL As String, ByVal sDestPath As String, ByVal sReferer As String)
        _sourceURL = sSourceURL
        _destPath = sDestPath
        _referer = sReferer
    End Sub

    Public Event StatusChanged(ByRef sender As DownloadWorker, ByVal OldStatus As DownLoadStatus, ByVal NewStatus As DownLoadStatus)
    Public Event ProgressChanged(ByRef sender As DownloadWorker)

    ''' <summary>
    ''' Running byte total for the current download, read back through Downloaded and Progress.
    ''' </summary>
    Private mRead As Long
    Private _status As DownLoadStatus
    Private _errorDescription As String

    ''' <summary>
    ''' Every status change goes through here so listeners get both the old and the new value; the
    ''' field is set before the event, so handlers that read Status see the new one.
    ''' </summary>
    Private Sub ChangeStatus(ByVal NewStatus As DownLoadStatus)
        Dim OldStatus As DownLoadStatus
        OldStatus = _status
        _status = NewStatus
        RaiseEvent StatusChanged(Me, OldStatus, NewStatus)
    End Sub

    Dim _size As Long
    Dim _sourceURL As String
    Dim _destPath As String
    Dim _referer As String

    Public Property SourceURL() As String
        Get
            Return _sourceURL
        End Get
        Set(ByVal Value As String)
            ' Only the three in-progress states block the change, so after Completed or
            ' ErrorOccured the worker can be pointed at a new URL and run again.
            Select Case _status
                Case DownLoadStatus.Connecting, DownLoadStatus.Connected, DownLoadStatus.Downloading
                    Throw New InvalidOperationException("SourceURL cannot be changed while download is in progress")
                Case Else
                    _sourceURL = Value
            End Select
        End Set
    End Property

    Public Property DestPath() As String
        Get
            Return _destPath
        End Get
        Set(ByVal Value As String)
            Select Case _status
                Case DownLoadStatus.Connecting, DownLoadStatus.Connected, DownLoadStatus.Downloading
                    Throw New InvalidOperationException("Destination Path cannot be changed while download is in progress")
                Case Else
                    _destPath = Value
            End Select
        End Set
    End Property

    Public Property Referer() As String
        Get
            Return _referer
        End Get
        Set(ByVal Value As String)
            Select Case _status
                Case DownLoadStatus.Connecting, DownLoadStatus.Connected, DownLoadStatus.Downloading
                    Throw New InvalidOperationException("Referer cannot be changed while download is in progress")
                Case Else
                    _referer = Value
            End Select
        End Set
    End Property

    Public ReadOnly Property Status() As DownLoadStatus
        Get
            Return _status
        End Get
    End Property

    ''' <summary>
    ''' Fraction of the reported content length received so far; a zero length gives 0 instead of a
    ''' division by zero.
    ''' </summary>
    Public ReadOnly Property Progress() As Double
        Get
            If _size = 0 Then
                Return 0
            Else
                Return mRead / _size
            End If
        End Get
    End Property

    Public ReadOnly Property Size() As Long
        Get
            Return _size
        End Get
    End Property

    Public ReadOnly Property Downloaded() As Long
        Get
            Return mRead
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            Return _errorDescription
        End Get
    End Property


    Public Sub DownloadFile()
        ' In VB a Nothing string compares equal to "", so both unset and empty values throw here
        ' before any status change; every later failure is caught below instead.
        If _sourceURL = "" Then
            Throw New InvalidOperationException("No Source URL specified")
        End If
        If _destPath = "" Then
            Throw New InvalidOperationException("No Destination Path specified")
        End If

        Dim data(4095) As Byte
        Dim bytesRead As Integer
        Dim resp As HttpWebResponse
        Dim stream As Stream
        Dim fstream As FileStream

        Try
            ChangeStatus(DownLoadStatus.Connecting)
            Dim req As HttpWebRequest
            req = CType(WebRequest.Create(_sourceURL), HttpWebRequest)
            If (_referer <> "") Then
                req.Referer = _referer
            End If
            resp = CType(req.GetResponse, HttpWebResponse)
            _size = resp.ContentLength
            ChangeStatus(DownLoadStatus.Connected)
            stream = resp.GetResponseStream
            fstream = New FileStream(_destPath, FileMode.Create)
            ChangeStatus(DownLoadStatus.Downloading)
            ' Example: a 10000-byte body read in full 4096-byte chunks gives reads of 4096, 4096
            ' and 1808, so ProgressChanged fires with Downloaded at 4096, 8192 and 10000 and
            ' Progress ends at 1.0; the loop stops when Read returns 0.
            bytesRead = stream.Read(data, 0, 4096)
            mRead = bytesRead
            Do While bytesRead > 0
                ' The event fires before the chunk is written, so Downloaded already counts bytes
                ' that are not yet on disk.
                RaiseEvent ProgressChanged(Me)
                fstream.Write(data, 0, bytesRead)
                bytesRead = stream.Read(data, 0, 4096)
                mRead = mRead + bytesRead
            Loop
            stream.Close()
            fstream.Close()
            ChangeStatus(DownLoadStatus.Completed)
        Catch ex As Exception
            ' Releases whatever was opened before the failure; CloseQuietly skips unset items and
            ' swallows dispose errors, so ex.Message stays the reported error.
            CloseQuietly(fstream)
            CloseQuietly(stream)
            CloseQuietly(resp)
            _errorDescription = ex.Message
            ChangeStatus(DownLoadStatus.ErrorOccured)
        End Try
    End Sub

    Private Sub CloseQuietly(ByVal item As IDisposable)
        If item Is Nothing Then Return
        Try
            item.Dispose()
        Catch
        End Try
    End Sub

End Class
