' STAND-IN for System.IO.Ports.SerialPort, used instead of Mono's, which throws on
' ReceivedBytesThreshold, cannot open a pseudo-terminal and never raises DataReceived.
' It lives in the global namespace, so RsCom resolves it before System.IO.Ports.SerialPort, and it
' has only the members RsCom uses. Open opens the port name as a file (a relative "COM1" is in the
' working directory, where socat makes it as a link to a pty); a reader thread keeps what arrives
' and raises DataReceived. Baud rate, parity, handshake, the DTR/RTS lines and the timeouts do not
' apply to a file; they are only kept.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Public Class SerialPort

    Private ReadOnly name As String
    Private inStream As FileStream
    Private outStream As FileStream
    Private reader As Thread
    Private ReadOnly received As New MemoryStream
    Private ReadOnly enc As System.Text.Encoding = System.Text.Encoding.ASCII

    Public Event DataReceived As SerialDataReceivedEventHandler

    Public Property ReceivedBytesThreshold As Integer = 1
    Public Property Handshake As Handshake
    Public Property DtrEnable As Boolean
    Public Property RtsEnable As Boolean
    Public Property WriteTimeout As Integer
    Public Property ReadTimeout As Integer

    Public Sub New(portName As String, baudRate As Integer, parity As Parity, dataBits As Integer, stopBits As StopBits)
        name = portName
    End Sub

    Public Sub Open()
        inStream = New FileStream(name, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        outStream = New FileStream(name, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        reader = New Thread(AddressOf ReadLoop)
        reader.IsBackground = True
        reader.Start()
    End Sub

    Public Sub Close()
        If inStream Is Nothing Then Exit Sub
        ' Abort ends the reader's blocked read, so it cannot take bytes meant for a port opened later.
        reader.Abort()
        inStream.Close()
        outStream.Close()
        inStream = Nothing
    End Sub

    Public Sub Write(text As String)
        Dim data() As Byte = enc.GetBytes(text)
        Write(data, 0, data.Length)
    End Sub

    Public Sub Write(buffer() As Byte, offset As Integer, count As Integer)
        outStream.Write(buffer, offset, count)
        outStream.Flush()
    End Sub

    Public ReadOnly Property BytesToRead As Integer
        Get
            SyncLock received
                Return CInt(received.Length)
            End SyncLock
        End Get
    End Property

    Public Function ReadExisting() As String
        SyncLock received
            Dim text As String = enc.GetString(received.ToArray())
            received.SetLength(0)
            Return text
        End SyncLock
    End Function

    Private Sub ReadLoop()
        Dim buf(1023) As Byte
        Dim n As Integer
        Dim stream As FileStream = inStream
        Try
            Do
                n = stream.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                SyncLock received
                    received.Write(buf, 0, n)
                End SyncLock
                If BytesToRead >= ReceivedBytesThreshold Then
                    RaiseEvent DataReceived(Me, CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs),
                        Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing,
                        New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs))
                End If
            Loop
        Catch
            ' The port was closed, or the device end went away.
        End Try
    End Sub

End Class
