' Stand-in for System.IO.Ports.SerialPort, compiled into the program only off Windows (see
' src/ZALDERO.vbproj). Mono's own SerialPort cannot open a pseudo-terminal and never raises
' DataReceived; this one opens PortName as a file (a relative name such as COM1 resolves in the
' working folder, where a socat link leads to the device), reads it on a background thread and
' raises DataReceived from that thread. Only what Form1 and its designer use is here. Baud rate,
' parity, data bits and stop bits are kept but not applied: a pseudo-terminal has no use for them.
' Visual Basic prefers these types over System.dll's of the same name; Parity, StopBits and
' SerialData still come from System.dll.

Namespace Global.System.IO.Ports

    Public Delegate Sub SerialDataReceivedEventHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    Public Class SerialDataReceivedEventArgs
        Inherits Global.System.EventArgs

        Private ReadOnly _eventType As SerialData

        Public Sub New(ByVal eventType As SerialData)
            _eventType = eventType
        End Sub

        Public ReadOnly Property EventType As SerialData
            Get
                Return _eventType
            End Get
        End Property
    End Class

    Public Class SerialPort
        Inherits Global.System.ComponentModel.Component

        ' One open port: its stream, the file descriptor the reader polls, the reader thread and
        ' the flag that tells the reader to stop. A new Open gets a new session, so a reader that
        ' has not stopped yet can never take data meant for the next one.
        Private Class Session
            Public Stream As Global.System.IO.FileStream
            Public Fd As Integer
            Public Reader As Global.System.Threading.Thread
            Public Stopping As Boolean
        End Class

        ' struct pollfd of poll(2).
        <Global.System.Runtime.InteropServices.StructLayout(Global.System.Runtime.InteropServices.LayoutKind.Sequential)>
        Private Structure PollFd
            Public Fd As Integer
            Public Events As Short
            Public REvents As Short
        End Structure

        Private Const POLLIN As Short = &H1S

        ' A read on a pseudo-terminal blocks until a byte comes, and closing the file from another
        ' thread does not wake it, so the reader reads only after poll says there is something.
        Private Declare Function poll Lib "libc" (ByRef fds As PollFd, ByVal nfds As Global.System.UIntPtr, ByVal timeout As Integer) As Integer

        ' Whether a read of fd would find something, waiting up to timeout milliseconds.
        Private Shared Function Readable(ByVal fd As Integer, ByVal timeout As Integer) As Boolean
            Dim p As PollFd
            p.Fd = fd
            p.Events = POLLIN
            Return poll(p, New Global.System.UIntPtr(1UI), timeout) > 0
        End Function

        Private ReadOnly _bufferLock As New Object()
        Private ReadOnly _buffer As New Global.System.Collections.Generic.List(Of Byte)
        Private _session As Session

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Sub New(ByVal container As Global.System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Property PortName As String = "COM1"
        Public Property BaudRate As Integer = 9600
        Public Property Parity As Parity = Parity.None
        Public Property DataBits As Integer = 8
        Public Property StopBits As StopBits = StopBits.One
        Public Property Encoding As Global.System.Text.Encoding = Global.System.Text.Encoding.ASCII

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return _session IsNot Nothing
            End Get
        End Property

        Public Sub Open()
            If IsOpen Then Throw New Global.System.InvalidOperationException("The port is already open.")

            ' Throws (FileNotFoundException, UnauthorizedAccessException, ...) when the name leads
            ' nowhere, so the caller's error handling sees a port that did not open.
            Dim stream As New Global.System.IO.FileStream(PortName, Global.System.IO.FileMode.Open,
                Global.System.IO.FileAccess.ReadWrite, Global.System.IO.FileShare.ReadWrite, 1)

            Dim s As New Session()
            s.Stream = stream
            s.Fd = stream.SafeFileHandle.DangerousGetHandle().ToInt32()

            ' A pseudo-terminal keeps what came while it was closed, such as the late reply to a
            ' request sent just before Close; a real line would have lost it, so it is dropped.
            Dim chunk(4095) As Byte
            Do While Readable(s.Fd, 0) AndAlso stream.Read(chunk, 0, chunk.Length) > 0
            Loop
            s.Reader = New Global.System.Threading.Thread(Sub() ReadLoop(s))
            s.Reader.IsBackground = True
            _session = s
            s.Reader.Start()
        End Sub

        Public Sub Close()
            Dim s As Session = _session
            If s Is Nothing Then Return
            _session = Nothing
            s.Stopping = True
            ' The reader polls in short steps, so it stops within a few tens of milliseconds;
            ' Close may also be called from a DataReceived handler, on the reader itself.
            If s.Reader IsNot Global.System.Threading.Thread.CurrentThread Then s.Reader.Join(1000)
            Try
                s.Stream.Dispose()
            Catch ex As Global.System.IO.IOException
            End Try
            SyncLock _bufferLock
                _buffer.Clear()
            End SyncLock
        End Sub

        Public Sub Write(ByVal text As String, ByVal offset As Integer, ByVal count As Integer)
            Dim s As Session = _session
            If s Is Nothing Then Throw New Global.System.InvalidOperationException("The port is closed.")
            Dim bytes As Byte() = Encoding.GetBytes(text.ToCharArray(), offset, count)
            s.Stream.Write(bytes, 0, bytes.Length)
            s.Stream.Flush()
        End Sub

        Public Function ReadExisting() As String
            Dim bytes As Byte()
            SyncLock _bufferLock
                bytes = _buffer.ToArray()
                _buffer.Clear()
            End SyncLock
            Return Encoding.GetString(bytes)
        End Function

        Private Sub ReadLoop(ByVal s As Session)
            Dim chunk(4095) As Byte
            Do Until s.Stopping
                Dim n As Integer
                Try
                    If Not Readable(s.Fd, 20) Then Continue Do
                    If s.Stopping Then Exit Do
                    n = s.Stream.Read(chunk, 0, chunk.Length)
                Catch ex As Global.System.Exception
                    ' The other end went away (the file reports an error) or the port was closed
                    ' under the reader: nothing more will come on this session.
                    Exit Do
                End Try

                If n <= 0 Then
                    ' Nothing yet is not the end of a pseudo-terminal; wait and read again.
                    Global.System.Threading.Thread.Sleep(5)
                    Continue Do
                End If

                SyncLock _bufferLock
                    _buffer.AddRange(chunk.Take(n))
                End SyncLock
                If s.Stopping Then Exit Do
                RaiseEvent DataReceived(Me, New SerialDataReceivedEventArgs(SerialData.Chars))
            Loop
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then Close()
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class

End Namespace
