''' <summary>
''' Keeps the pattern generator's state (timing table, current timing, pattern, levels, keys,
''' square) and sends each change to the generator through RsCom, one text command per operation:
''' the operation's name and its values, separated by commas (e.g. "VIDEOLEVEL,255,0,0").
''' Nothing is sent before VGstart has opened the port.
''' </summary>
Module VgMain

    Public Structure HTimingType
        Dim FrontPorch As Short
        Dim BackPorch As Short
        Dim SyncWidth As Short
        Dim Resolution As Short
        Dim TotalPixel As Short
        Dim Frequency As Integer
        Dim Polarity As Short
    End Structure

    Public Structure VTimingType
        Dim FrontPorch As Short
        Dim BackPorch As Short
        Dim SyncWidth As Short
        Dim Resolution As Short
        Dim TotalPixel As Short
        Dim Polarity As Short
    End Structure

    ''' <summary>
    ''' One timing: H in dots (Frequency in Hz), V in lines, Polarity 0 minus and 1 plus,
    ''' VideoLevel in mV.
    ''' </summary>
    Public Structure VGDataType
        Dim Name As String
        Dim H As HTimingType
        Dim V As VTimingType
        Dim VideoLevel As Short
    End Structure

    Public Structure KeyType
        Dim OPTION1 As Boolean
        Dim OPTION2 As Boolean
        Dim WINDOW As Boolean
        Dim CHARA As Boolean
    End Structure

    ''' <summary>
    ''' The square: centre and size, in percent of the screen.
    ''' </summary>
    Public Structure PatType
        Dim X As Short
        Dim Y As Short
        Dim SizeX As Short
        Dim SizeY As Short
    End Structure

    ''' <summary>
    ''' The timing file, one timing a line: Name,H front porch,H back porch,H sync width,
    ''' H resolution,H total,H frequency,H polarity,V front porch,V back porch,V sync width,
    ''' V resolution,V total,V polarity,video level.
    ''' </summary>
    Const PgFileName As String = "PgFile.txt"

    ' The timing table; DataNo is the index of its last entry. A new entry from frmPGset goes at
    ' DataNo + 1, so the table keeps room for it.
    Public tm(99) As VGDataType
    Public DataNo As Short
    Public iTimingIndex As Short
    Public NowTim As Short
    Public NewDataFlg As Boolean

    Public iPtternType As Short
    Public iRedLevel, iGreenLevel, iBlueLevel As Short
    Public iGRedLevel, iGGreenLevel, iGBlueLevel As Short
    Public Key As KeyType
    Public Pat As PatType

    ''' <summary>
    ''' RsCom sends and closes only while this is True. The link is taken as usable until a start
    ''' fails or VGend closes it, so users of RsCom that open the port themselves (001's CS-1000)
    ''' are sent through as well.
    ''' </summary>
    Public VGofflineMode As Boolean = True

    Dim TimingData As VGDataType
    Dim KeyStatus As New SortedDictionary(Of Short, String)
    Dim RGBkey() As String = {"R_ON", "G_ON", "B_ON"}

    Private Sub Send(ByVal ParamArray values() As Object)
        COM_Send(String.Join(",", values))
    End Sub

    ''' <summary>
    ''' Opens port "COM" &amp; lPortNumber and sends the key settings held by KeySet. Returns False,
    ''' with the link left off, when the port cannot be opened.
    ''' </summary>
    Function VGstart(ByVal lPortNumber As Integer) As Boolean
        usrCom.intCommPort = CShort(lPortNumber)
        usrCom.intBaud = 9600
        usrCom.intParity = 0
        usrCom.intDataBits = 8
        usrCom.intStopBits = 1
        usrCom.intInputLen = 0
        Try
            COM_Open(usrCom)
        Catch ex As Exception
            VGofflineMode = False
            Return False
        End Try
        VGofflineMode = True
        For Each k As KeyValuePair(Of Short, String) In KeyStatus
            Send("KEY", k.Key, k.Value)
        Next
        Return True
    End Function

    Sub VGend()
        COM_Close()
        VGofflineMode = False
    End Sub

    ''' <summary>
    ''' Holds a front-panel key setting (key number, "ON" or "OFF"); VGstart sends them.
    ''' </summary>
    Sub KeySet(ByVal iKey As Short, ByVal strStatus As String)
        KeyStatus(iKey) = strStatus
    End Sub

    ''' <summary>
    ''' Sets up the square pattern: a square of 20 % in the middle of the screen.
    ''' </summary>
    Sub SquareInit()
        Pat.X = 50
        Pat.Y = 50
        Pat.SizeX = 20
        Pat.SizeY = 20
        iPtternType = Pattern.Color
    End Sub

    Sub PgFile_read()
        Dim i As Short = -1
        For Each strLine As String In System.IO.File.ReadAllLines(PgFilePath())
            If strLine.Trim() = "" Then Continue For
            Dim f() As String = strLine.Split(","c)
            Dim n As Integer = f.Length - 14
            i = CShort(i + 1)
            ' The name is everything before the 14 numbers, so it may hold commas itself.
            tm(i).Name = String.Join(",", f, 0, n)
            tm(i).H.FrontPorch = CShort(f(n))
            tm(i).H.BackPorch = CShort(f(n + 1))
            tm(i).H.SyncWidth = CShort(f(n + 2))
            tm(i).H.Resolution = CShort(f(n + 3))
            tm(i).H.TotalPixel = CShort(f(n + 4))
            tm(i).H.Frequency = CInt(f(n + 5))
            tm(i).H.Polarity = CShort(f(n + 6))
            tm(i).V.FrontPorch = CShort(f(n + 7))
            tm(i).V.BackPorch = CShort(f(n + 8))
            tm(i).V.SyncWidth = CShort(f(n + 9))
            tm(i).V.Resolution = CShort(f(n + 10))
            tm(i).V.TotalPixel = CShort(f(n + 11))
            tm(i).V.Polarity = CShort(f(n + 12))
            tm(i).VideoLevel = CShort(f(n + 13))
        Next
        DataNo = i
    End Sub

    Sub PgFile_write()
        Dim lines As New List(Of String)
        For i As Integer = 0 To DataNo
            With tm(i)
                lines.Add(String.Join(",", .Name, .H.FrontPorch, .H.BackPorch, .H.SyncWidth, .H.Resolution,
                    .H.TotalPixel, .H.Frequency, .H.Polarity, .V.FrontPorch, .V.BackPorch, .V.SyncWidth,
                    .V.Resolution, .V.TotalPixel, .V.Polarity, .VideoLevel))
            End With
        Next
        System.IO.File.WriteAllLines(PgFilePath(), lines)
    End Sub

    Private Function PgFilePath() As String
        Return System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, PgFileName)
    End Function

    ''' <summary>
    ''' Holds the timing that DataSend sends.
    ''' </summary>
    Sub SetTimingData(ByVal data As VGDataType)
        TimingData = data
    End Sub

    ''' <summary>
    ''' Sends the timing held by SetTimingData. Returns -1 (True) when it was sent, 0 when sending
    ''' failed.
    ''' </summary>
    Function DataSend() As Short
        Try
            With TimingData
                Send("TIMING", .Name, .H.FrontPorch, .H.BackPorch, .H.SyncWidth, .H.Resolution,
                    .H.TotalPixel, .H.Frequency, .H.Polarity, .V.FrontPorch, .V.BackPorch, .V.SyncWidth,
                    .V.Resolution, .V.TotalPixel, .V.Polarity, .VideoLevel)
            End With
        Catch ex As Exception
            Return 0
        End Try
        Return -1
    End Function

    ''' <summary>
    ''' Makes entry iIndex of the timing table the current timing and sends it.
    ''' </summary>
    Sub SetTiming(ByVal iIndex As Short)
        iTimingIndex = iIndex
        SetTimingData(tm(iIndex))
        DataSend()
    End Sub

    Function GetTiming() As Short
        Return iTimingIndex
    End Function

    ''' <summary>
    ''' 0 Point, 1 square (colour), 2 Border. The square's place and size go with it.
    ''' </summary>
    Sub SetPattern(ByVal iType As Short)
        iPtternType = iType
        Send("PATTERN", iType, Pat.X, Pat.Y, Pat.SizeX, Pat.SizeY)
    End Sub

    Sub SetVideoLevel(ByVal iRed As Short, ByVal iGreen As Short, ByVal iBlue As Short)
        iRedLevel = iRed
        iGreenLevel = iGreen
        iBlueLevel = iBlue
        Send("VIDEOLEVEL", iRed, iGreen, iBlue)
    End Sub

    ''' <summary>
    ''' Levels of the graphic (the square); SetGraphic puts the graphic on the screen.
    ''' </summary>
    Sub SetGVideoLevel(ByVal iRed As Short, ByVal iGreen As Short, ByVal iBlue As Short)
        iGRedLevel = iRed
        iGGreenLevel = iGreen
        iGBlueLevel = iBlue
        Send("GVIDEOLEVEL", iRed, iGreen, iBlue)
    End Sub

    Sub SetGraphic()
        Send("GRAPHIC")
    End Sub

    Sub SetSquareSize(ByVal lWidth As Integer, ByVal lHeight As Integer)
        Pat.SizeX = CShort(lWidth)
        Pat.SizeY = CShort(lHeight)
        Send("SQUARESIZE", lWidth, lHeight)
    End Sub

    Sub SetSquareLocation(ByVal lX As Integer, ByVal lY As Integer)
        Pat.X = CShort(lX)
        Pat.Y = CShort(lY)
        Send("SQUARELOCATION", lX, lY)
    End Sub

    Sub Red(ByVal bOn As Boolean)
        RGBkey(0) = If(bOn, "R_ON", "R_OFF")
        Send("RED", OnOff(bOn))
    End Sub

    Sub Green(ByVal bOn As Boolean)
        RGBkey(1) = If(bOn, "G_ON", "G_OFF")
        Send("GREEN", OnOff(bOn))
    End Sub

    Sub Blue(ByVal bOn As Boolean)
        RGBkey(2) = If(bOn, "B_ON", "B_OFF")
        Send("BLUE", OnOff(bOn))
    End Sub

    ''' <summary>
    ''' Holds the R, G and B keys ("R_ON"/"R_OFF" and so on); PatternSwitch sends them.
    ''' </summary>
    Sub RGBkeySet(ByVal strRed As String, ByVal strGreen As String, ByVal strBlue As String)
        RGBkey(0) = strRed
        RGBkey(1) = strGreen
        RGBkey(2) = strBlue
    End Sub

    ''' <summary>
    ''' Sets the named pattern ("GRAPHIC" or "WINDOW"): size in percent and R, G, B levels.
    ''' </summary>
    Sub PatternSet(ByVal strName As String, ByVal lWidth As Integer, ByVal lHeight As Integer,
                   ByVal lRed As Integer, ByVal lGreen As Integer, ByVal lBlue As Integer)
        Send("PATTERNSET", strName, lWidth, lHeight, lRed, lGreen, lBlue)
    End Sub

    ''' <summary>
    ''' Sends the R, G, B keys and the pattern keys in Key.
    ''' </summary>
    Sub PatternSwitch()
        Send("PATTERNSWITCH", RGBkey(0), RGBkey(1), RGBkey(2),
             "OPTION1=" & OnOff(Key.OPTION1), "OPTION2=" & OnOff(Key.OPTION2),
             "WINDOW=" & OnOff(Key.WINDOW), "CHARA=" & OnOff(Key.CHARA))
    End Sub

    Private Function OnOff(ByVal b As Boolean) As String
        Return If(b, "ON", "OFF")
    End Function

End Module
