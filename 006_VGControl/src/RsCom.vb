' Wraps one SerialPort for the program: COM_Open builds and opens it from a COMMSETTING, the
' DataReceived handler flags that bytes arrived, and readData polls that flag before collecting a
' reply. Text sends append CR, while binary sends size the write timeout from the byte count.
' COM_Open must run first, since the other members use the comFrm and ByteRate it sets.
Option Explicit On
Option Strict On

Imports System.IO.Ports

Public Module RsCom

    Structure COMMSETTING
        Dim intCommPort As Int16  ' Com1, Com2
        Dim intInputLen As Int16  ' skip this byte
        Dim intBaud As Int32      ' baud rate
        Dim intParity As Int32    ' parity
        Dim intDataBits As Int32  ' data bits
        Dim intStopBits As Int32  ' stop bits
    End Structure

    ' Global
    Const SleepTime As Integer = 100
    Public usrCom As COMMSETTING
    Public WithEvents comFrm As SerialPort
    Dim readPort As SerialPort
    ''' <summary>
    ''' Set by COM_Receive on the event thread and cleared by readData and COM_Open, so it marks an
    ''' arrived reply not yet read.
    ''' </summary>
    Dim dataReadReady As Boolean
    Dim ByteRate As Integer

    Public Sub COM_Close()
        ' Closing only happens while VgMain.VGofflineMode is True; otherwise the call does
        ' nothing.
        If VgMain.VGofflineMode = False Then Exit Sub
        comFrm.Close()
        dataReadReady = False
    End Sub

    Public Sub COM_Open(ByRef usrSetting As COMMSETTING)
        dataReadReady = False
        comFrm = New SerialPort("COM" & usrSetting.intCommPort.ToString,
                                usrSetting.intBaud,
                                CType(usrSetting.intParity, Parity),
                                usrSetting.intDataBits,
                                CType(usrSetting.intStopBits, StopBits))
        ' Bytes per second, used by SetWriteTimeout; 9600 baud gives 1200.
        ByteRate = CInt(usrSetting.intBaud / 8)
        With comFrm
            .ReceivedBytesThreshold = 1
            .Handshake = Handshake.None
            .DtrEnable = True
            .RtsEnable = True
            .WriteTimeout = 1000
            .ReadTimeout = 1000
        End With
        comFrm.Open()
    End Sub

    Public Sub COM_Receive(sender As Object, e As SerialDataReceivedEventArgs) Handles comFrm.DataReceived
        dataReadReady = False
        readPort = CType(sender, SerialPort)
        dataReadReady = True
    End Sub

    Public Function readData(tout As Short, ByRef strReceiveString As String) As Short
        ' Each poll sleeps SleepTime (100 ms), so tout is in seconds: tout 3 gives 30 polls.
        Dim i As Int32 = tout * 10
        Dim x As Int32
        strReceiveString = ""
        While (x < i) And (dataReadReady = False)
            System.Threading.Thread.Sleep(SleepTime)
            x = x + 1
        End While
        If dataReadReady = False Then
            Return 0
        End If
        ' The reply is taken, so the next call waits for the device's next answer.
        dataReadReady = False
        ' A reply ends with CR LF and may arrive in pieces, so reading goes on until its LF or the
        ' timeout.
        strReceiveString += readPort.ReadExisting()
        ' x carries over from the first loop, so both waits together stay within tout.
        While Not strReceiveString.EndsWith(vbLf) And (x < i)
            System.Threading.Thread.Sleep(SleepTime)
            x = x + 1
            strReceiveString += readPort.ReadExisting()
        End While
        Return 0
    End Function

    Public Sub COM_Send(ByRef strSendString As String)
        If VgMain.VGofflineMode = False Then Exit Sub
        comFrm.Write(strSendString + vbCr)
    End Sub

    Public Sub COM_Send(sendByteData As Byte())
        If VgMain.VGofflineMode = False Then Exit Sub
        SetWriteTimeout(sendByteData.Length)
        comFrm.Write(sendByteData, 0, sendByteData.Length)
    End Sub

    Public Sub SetWriteTimeout(WriteDataByte As Integer)
        ' Three times the time the data takes at ByteRate, in ms: 600 bytes at 9600 baud give
        ' 3000*600/1200 = 1500.
        comFrm.WriteTimeout = CInt(3000 * WriteDataByte / ByteRate)
    End Sub

End Module
