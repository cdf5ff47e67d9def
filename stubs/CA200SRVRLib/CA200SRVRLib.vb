' Stand-in for the colour analyser's COM server (CA200SRVRLib), not the instrument's own library.
' It holds only the members that the parts 001-007 call. Readings come from the text file named by
' the environment variable CA200_READINGS: each line that is not empty and does not start with #
' is one reading "X Y Z [FMA% [JEITA dB]]"; each Measure takes the next line and wraps at the end.
' Every other value (x, y, Lv, u'v', T, duv, the flicker spectrum) is computed from that line.
' The 100 memory channels live in this process only; CopyToFile/CopyFromFile use the plain text
' format described at CopyToFile below. Objects are shared between the UI thread and the thread
' that runs CalZero, so every state access goes through SyncLock.

Public Enum CASRVR_REMOTE_MODE
    CASRVR_REMOTE_OFF = 0
End Enum

Public Enum CaRemoteMode
    ccLocal = 0
    dispOff = 0
End Enum

Public Enum CaRemoteModes
    caRemoteModeOff = 0
End Enum

Public Enum RemoteModeType
    caRemoteModeOff = 0
End Enum

Public Enum RemoteMode
    Normal = 0
End Enum

Public Enum At200Consts
    RMT_OFF = 0
End Enum

''' <summary>Display mode codes, as the parts' DSP_ constants number them (0 Lv xy ... 8 JEITA).</summary>
Public Enum CaDisplayMode
    ccYxy = 0
End Enum

Public Enum CaDisplay
    dispCIE1931xyLv = 0
    dispCIE1976uvLv = 1
    dispCIE1976uvY = 5
    dispFMAX = 6
    dispCIE1931xyz = 7
    dispCIE1964XYZ = 7
End Enum

Public Enum CaMeasurementType
    meas_CALIBRATION = 0
End Enum

Public Interface IProbeInfo
    ReadOnly Property TypeName As String
End Interface

Public Class Ca200
    Private m_Ca As Ca

    ''' <summary>Finds the instrument: here, the readings file named by CA200_READINGS.</summary>
    Public Sub AutoConnect()
        Dim path As String = Environment.GetEnvironmentVariable("CA200_READINGS")
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
            Throw Ca.Fault(Ca.ERR_NOT_CONNECTED, "CA-200 not found: no instrument is connected (CA200_READINGS " &
                           If(String.IsNullOrEmpty(path), "is not set", "names the missing file " & path) & ").")
        End If
        m_Ca = New Ca(ReadReadings(path))
    End Sub

    Public ReadOnly Property SingleCa As Ca
        Get
            If m_Ca Is Nothing Then Throw Ca.Fault(Ca.ERR_NOT_CONNECTED, "Not connected: call AutoConnect first.")
            Return m_Ca
        End Get
    End Property

    Private Shared Function ReadReadings(path As String) As List(Of Double())
        Dim list As New List(Of Double())
        Dim lineNo As Integer = 0
        For Each line As String In File.ReadAllLines(path)
            lineNo += 1
            Dim text As String = line.Trim()
            If text = "" OrElse text.StartsWith("#") Then Continue For
            Dim parts() As String = text.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim values(parts.Length - 1) As Double
            Dim ok As Boolean = parts.Length >= 3 AndAlso parts.Length <= 5
            For i As Integer = 0 To parts.Length - 1
                ok = ok AndAlso Double.TryParse(parts(i), NumberStyles.Float, CultureInfo.InvariantCulture, values(i))
            Next
            If Not ok Then
                Throw Ca.Fault(Ca.ERR_NOT_CONNECTED, "Readings file " & path & ", line " & lineNo &
                               ": expected ""X Y Z [FMA% [JEITA dB]]"", found """ & text & """.")
            End If
            list.Add(values)
        Next
        If list.Count = 0 Then Throw Ca.Fault(Ca.ERR_NOT_CONNECTED, "Readings file " & path & " holds no reading.")
        Return list
    End Function
End Class

''' <summary>One measurement with every value the probe reports, computed once in Measure.</summary>
Friend Class Reading
    Public X, Y, Z, sx, sy, Lv, ud, vd, duv, FMA, JEITA As Single
    Public T, RD As Integer
    Public Spectrum(MaxBin) As Single
    Public Const MaxBin As Integer = 100
End Class

Public Class Ca
    Friend Const ERR_NOT_CONNECTED As Integer = &H80040201
    Friend Const ERR_PARAMETER As Integer = &H80040202
    Friend Const ERR_STATE As Integer = &H80040203
    Friend Const ERR_FILE As Integer = &H80040204
    Friend Const ProbeSerial As Integer = 5012345
    Friend ReadOnly Lock As New Object

    Private ReadOnly m_Readings As List(Of Double())
    Private m_Next As Integer
    Private ReadOnly m_Probe As Probe
    Private ReadOnly m_Memory As Memory
    Private m_DisplayMode As Integer = 0, m_AveragingMode As Integer = 0, m_BrightnessUnit As Integer = 1
    Private m_DisplayDigits As Integer = 1, m_CalStandard As Integer = 1, m_RemoteMode As Integer = 1
    Private m_SyncMode As Single = 0
    Private m_Range0 As Single = 10, m_Range1 As Single = 10, m_FMARange As Single = 10
    Private m_CalMode As Boolean
    Private m_CalData As Single()() = New Single(3)() {}

    Friend Sub New(readings As List(Of Double()))
        m_Readings = readings
        m_Probe = New Probe(Me)
        m_Memory = New Memory(Me)
    End Sub

    Friend Shared Function Fault(code As Integer, message As String) As COMException
        Return New COMException(message, code)
    End Function

    Friend Function Locked(Of T)(f As Func(Of T)) As T
        SyncLock Lock
            Return f()
        End SyncLock
    End Function

    Friend Sub Locked(a As Action)
        SyncLock Lock
            a()
        End SyncLock
    End Sub

    Private Shared Sub Check(ok As Boolean, what As String)
        If Not ok Then Throw Fault(ERR_PARAMETER, "Invalid parameter: " & what)
    End Sub

    Public ReadOnly Property SingleProbe As Probe
        Get
            Return m_Probe
        End Get
    End Property

    Public ReadOnly Property Memory As Memory
        Get
            Return m_Memory
        End Get
    End Property

    Public ReadOnly Property CAType As String
        Get
            Return "CA-310"
        End Get
    End Property

    Public ReadOnly Property CAVersion As String
        Get
            Return "1.00 (stand-in)"
        End Get
    End Property

    Public Property CalStandard As Integer
        Get
            Return Locked(Function() m_CalStandard)
        End Get
        Set(value As Integer)
            Check(value >= 0 AndAlso value <= 2, "CalStandard " & value)
            Locked(Sub() m_CalStandard = value)
        End Set
    End Property

    Public Property RemoteMode As Integer
        Get
            Return Locked(Function() m_RemoteMode)
        End Get
        Set(value As Integer)
            Check(value >= 0 AndAlso value <= 3, "RemoteMode " & value)
            Locked(Sub() m_RemoteMode = value)
        End Set
    End Property

    Public Property DisplayMode As Integer
        Get
            Return Locked(Function() m_DisplayMode)
        End Get
        Set(value As Integer)
            Check(value >= 0 AndAlso value <= 8, "DisplayMode " & value)
            Locked(Sub() m_DisplayMode = value)
        End Set
    End Property

    ''' <summary>0 NTSC, 1 PAL, 2 EXT, 3 UNIV; a larger value is the vertical frequency (INT).</summary>
    Public Property SyncMode As Single
        Get
            Return Locked(Function() m_SyncMode)
        End Get
        Set(value As Single)
            Check(value >= 0 AndAlso value <= 240, "SyncMode " & value)
            Locked(Sub() m_SyncMode = value)
        End Set
    End Property

    Public Property AveragingMode As Integer
        Get
            Return Locked(Function() m_AveragingMode)
        End Get
        Set(value As Integer)
            Check(value >= 0 AndAlso value <= 2, "AveragingMode " & value)
            Locked(Sub() m_AveragingMode = value)
        End Set
    End Property

    Public Property BrightnessUnit As Integer
        Get
            Return Locked(Function() m_BrightnessUnit)
        End Get
        Set(value As Integer)
            Check(value = 0 OrElse value = 1, "BrightnessUnit " & value)
            Locked(Sub() m_BrightnessUnit = value)
        End Set
    End Property

    Public Property DisplayDigits As Integer
        Get
            Return Locked(Function() m_DisplayDigits)
        End Get
        Set(value As Integer)
            Check(value = 0 OrElse value = 1, "DisplayDigits " & value)
            Locked(Sub() m_DisplayDigits = value)
        End Set
    End Property

    Public Sub SetAnalogRange(range0 As Single, range1 As Single)
        Check(range0 > 0 AndAlso range1 > 0, "analog range " & range0 & ", " & range1)
        Locked(Sub()
                   m_Range0 = range0
                   m_Range1 = range1
               End Sub)
    End Sub

    Public Sub GetAnalogRange(ByRef range0 As Single, ByRef range1 As Single)
        SyncLock Lock
            range0 = m_Range0
            range1 = m_Range1
        End SyncLock
    End Sub

    Public Sub SetFMAAnalogRange(range As Single)
        Check(range > 0, "FMA analog range " & range)
        Locked(Sub() m_FMARange = range)
    End Sub

    Public Sub GetFMAAnalogRange(ByRef range As Single)
        range = Locked(Function() m_FMARange)
    End Sub

    ''' <summary>Zero calibration: takes the instrument's time, then drops the last reading.</summary>
    Public Sub CalZero()
        Thread.Sleep(1000)
        Locked(Sub() m_Probe.Current = Nothing)
    End Sub

    ''' <summary>Takes the next line of the readings file. The type argument does not change it.</summary>
    Public Sub Measure(Optional ByVal measurementType As Integer = 0)
        Dim values() As Double
        Dim sync As Single
        SyncLock Lock
            values = m_Readings(m_Next)
            m_Next = (m_Next + 1) Mod m_Readings.Count
            sync = m_SyncMode
        End SyncLock
        Dim r As Reading = Compute(values, sync)
        Locked(Sub() m_Probe.Current = r)
    End Sub

    ''' <summary>Enters calibration mode on the current channel; a reading must come first.</summary>
    Public Sub SetLvxyCalMode()
        SyncLock Lock
            If m_Probe.Current Is Nothing Then Throw Fault(ERR_STATE, "Measure before entering calibration mode.")
            m_CalMode = True
            ReDim m_CalData(3)
        End SyncLock
    End Sub

    Public Sub ResetLvxyCalMode()
        SyncLock Lock
            m_CalMode = False
            ReDim m_CalData(3)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sets the reference for colour 0 red, 1 green, 2 blue or 3 white. In calibration mode it is
    ''' kept until Enter; outside it, the white data becomes the channel's reference colour at once.
    ''' </summary>
    Public Sub SetLvxyCalData(color As Integer, x As Single, y As Single, Lv As Single)
        Check(color >= 0 AndAlso color <= 3, "colour " & color)
        Check(x > 0 AndAlso y > 0 AndAlso x + y < 1 AndAlso Lv > 0, "x " & x & ", y " & y & ", Lv " & Lv)
        SyncLock Lock
            If m_CalMode Then
                m_CalData(color) = New Single() {x, y, Lv}
            ElseIf color = 3 Then
                m_Memory.CurrentChannel.SetReference(x, y, Lv)
            Else
                Throw Fault(ERR_STATE, "Not in calibration mode.")
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' In calibration mode, stores the calibration in the current channel: all four colours make a
    ''' User Matrix (mode 11), white alone a User White (mode 10). Outside it, the last reading
    ''' becomes the channel's reference colour (White Set).
    ''' </summary>
    Public Sub Enter()
        SyncLock Lock
            Dim ch As Channel = m_Memory.CurrentChannel
            If m_CalMode Then
                Dim w() As Single = m_CalData(3)
                If w Is Nothing Then Throw Fault(ERR_STATE, "No white calibration data was set.")
                Dim matrix As Boolean = m_CalData(0) IsNot Nothing AndAlso m_CalData(1) IsNot Nothing AndAlso m_CalData(2) IsNot Nothing
                ch.CalMode = If(matrix, 11, 10)
                ch.CalProbe = ProbeSerial
                ch.SetReference(w(0), w(1), w(2))
                m_CalMode = False
                ReDim m_CalData(3)
            Else
                Dim r As Reading = m_Probe.Current
                If r Is Nothing OrElse r.RD <> 0 Then Throw Fault(ERR_STATE, "No valid reading to set as the reference.")
                ch.SetReference(r.sx, r.sy, r.Lv)
            End If
        End SyncLock
    End Sub

    ''' <summary>Works out every value of one reading line; sync gives the flicker frequency.</summary>
    Private Shared Function Compute(v() As Double, sync As Single) As Reading
        Dim r As New Reading
        Dim X As Double = v(0), Y As Double = v(1), Z As Double = v(2)
        r.X = CSng(X) : r.Y = CSng(Y) : r.Z = CSng(Z) : r.Lv = CSng(Y)
        Dim sum As Double = X + Y + Z, d As Double = X + 15 * Y + 3 * Z
        If sum <= 0 OrElse Y <= 0 Then
            r.RD = 1 ' no light: chromaticity undefined
            r.T = -1
        Else
            Dim x1 As Double = X / sum, y1 As Double = Y / sum
            r.sx = CSng(x1) : r.sy = CSng(y1)
            r.ud = CSng(4 * X / d) : r.vd = CSng(9 * Y / d)
            Dim cct As Double
            r.duv = CSng(Duv(4 * X / d, 6 * Y / d, cct))
            ' T is defined only near the locus; -1 marks a colour outside that range.
            r.T = If(Math.Abs(r.duv) <= 0.05 AndAlso cct > 0, CInt(Math.Round(cct)), -1)
        End If
        Flicker(r, If(v.Length > 3, v(3), Double.NaN), If(v.Length > 4, v(4), Double.NaN), sync)
        Return r
    End Function

    ''' <summary>Planckian locus in CIE 1960 uv (Krystek's approximation, 1000 K to 15000 K).</summary>
    Private Shared Sub Planck(T As Double, ByRef u As Double, ByRef v As Double)
        u = (0.860117757 + 0.000154118254 * T + 0.000000128641212 * T * T) / (1 + 0.000842420235 * T + 0.000000708145163 * T * T)
        v = (0.317398726 + 0.0000422806245 * T + 0.0000000420481691 * T * T) / (1 - 0.0000289741816 * T + 0.000000161456053 * T * T)
    End Sub

    ''' <summary>
    ''' Signed distance to the nearest locus point, positive above the locus (greenish). T gets that
    ''' point's temperature (the correlated colour temperature), or -1 when it lies at a range end.
    ''' </summary>
    Private Shared Function Duv(u As Double, v As Double, ByRef T As Double) As Double
        Const MinMired As Double = 1000000.0 / 15000, MaxMired As Double = 1000
        Dim best As Double = Double.MaxValue, bestMired As Double = 0, pu, pv As Double
        For mired As Double = MinMired To MaxMired Step 2 ' coarse scan in reciprocal kelvin
            Planck(1000000.0 / mired, pu, pv)
            Dim dist As Double = (u - pu) ^ 2 + (v - pv) ^ 2
            If dist < best Then best = dist : bestMired = mired
        Next
        Dim lo As Double = Math.Max(MinMired, bestMired - 2), hi As Double = Math.Min(MaxMired, bestMired + 2)
        For i As Integer = 1 To 40 ' then a ternary search around it
            Dim m1 As Double = lo + (hi - lo) / 3, m2 As Double = hi - (hi - lo) / 3, u1, v1, u2, v2 As Double
            Planck(1000000.0 / m1, u1, v1)
            Planck(1000000.0 / m2, u2, v2)
            If (u - u1) ^ 2 + (v - v1) ^ 2 < (u - u2) ^ 2 + (v - v2) ^ 2 Then hi = m2 Else lo = m1
        Next
        Dim m As Double = (lo + hi) / 2
        T = If(m - MinMired < 0.001 OrElse MaxMired - m < 0.001, -1, 1000000.0 / m)
        Planck(1000000.0 / m, pu, pv)
        Return Math.Sign(v - pv) * Math.Sqrt((u - pu) ^ 2 + (v - pv) ^ 2)
    End Function

    ''' <summary>
    ''' The light is taken as DC plus a flicker at half the frame rate with a second harmonic of a
    ''' quarter of its size, sampled over 1 s with a Hann window. Its spectrum (dB against DC, 1 Hz
    ''' bins) is scaled so that its peak equals the JEITA value of the line; without one, the size
    ''' follows the FMA value and JEITA is read off the spectrum. FMA, when missing, is the waveform's
    ''' (max - min) / (max + min) in %. A steady light has no spectrum (-999 in every bin).
    ''' </summary>
    Private Shared Sub Flicker(r As Reading, fma As Double, jeita As Double, sync As Single)
        Dim frame As Double = If(sync > 3, sync, If(sync = 1, 50.0, If(sync = 0, 59.94, 60.0)))
        Const N As Integer = 512, Rate As Double = 512
        Dim w(N - 1) As Double, s(N - 1) As Double, wsum As Double = 0
        For i As Integer = 0 To N - 1
            Dim t As Double = i / Rate
            w(i) = 0.5 - 0.5 * Math.Cos(2 * Math.PI * i / (N - 1))
            s(i) = Math.Cos(Math.PI * frame * t) + 0.25 * Math.Cos(2 * Math.PI * frame * t)
            wsum += w(i)
        Next
        Dim level(Reading.MaxBin) As Double, peak As Double = Double.MinValue
        For k As Integer = 1 To Reading.MaxBin
            Dim re As Double = 0, im As Double = 0
            For i As Integer = 0 To N - 1
                re += w(i) * s(i) * Math.Cos(2 * Math.PI * k * i / N)
                im -= w(i) * s(i) * Math.Sin(2 * Math.PI * k * i / N)
            Next
            level(k) = 20 * Math.Log10(2 * Math.Sqrt(re * re + im * im) / wsum)
            peak = Math.Max(peak, level(k))
        Next
        ' Size a of the fundamental against DC = 1. The waveform 1 + a (cos x + 0.25 cos 2x) swings
        ' from 1 - 0.75 a to 1 + 1.25 a, so its (max - min) / (max + min) is exactly a.
        Dim a As Double
        If Not Double.IsNaN(jeita) Then
            a = 10 ^ ((jeita - peak) / 20)
        ElseIf Not Double.IsNaN(fma) Then
            a = fma / 100
        End If
        If Double.IsNaN(fma) Then fma = 100 * a
        r.FMA = CSng(fma)
        For k As Integer = 0 To Reading.MaxBin
            r.Spectrum(k) = If(a > 0 AndAlso k > 0, CSng(level(k) + 20 * Math.Log10(a)), -999.0F)
        Next
        r.JEITA = If(Not Double.IsNaN(jeita), CSng(jeita), If(a > 0, CSng(peak + 20 * Math.Log10(a)), -999.0F))
    End Sub
End Class

Public Class Probe
    Implements IProbeInfo
    Private ReadOnly m_Ca As Ca
    ''' <summary>The last reading; Nothing before the first Measure and after CalZero.</summary>
    Friend Current As Reading

    Friend Sub New(owner As Ca)
        m_Ca = owner
    End Sub

    Private Function Last() As Reading
        Dim r As Reading = m_Ca.Locked(Function() Current)
        If r Is Nothing Then Throw Ca.Fault(Ca.ERR_STATE, "No measurement data: call Measure first.")
        Return r
    End Function

    Public ReadOnly Property TypeName As String Implements IProbeInfo.TypeName
        Get
            Return "CA-310P"
        End Get
    End Property

    Public ReadOnly Property ID As String
        Get
            Return "P1"
        End Get
    End Property

    Public ReadOnly Property Number As Integer
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property SerialNO As String
        Get
            Return Ca.ProbeSerial.ToString(CultureInfo.InvariantCulture)
        End Get
    End Property

    Public ReadOnly Property sx As Single
        Get
            Return Last().sx
        End Get
    End Property

    Public ReadOnly Property sy As Single
        Get
            Return Last().sy
        End Get
    End Property

    Public ReadOnly Property Lv As Single
        Get
            Return Last().Lv
        End Get
    End Property

    Public ReadOnly Property LvfL As Single
        Get
            Return CSng(Last().Lv / 3.426)
        End Get
    End Property

    Public ReadOnly Property X As Single
        Get
            Return Last().X
        End Get
    End Property

    Public ReadOnly Property Y As Single
        Get
            Return Last().Y
        End Get
    End Property

    Public ReadOnly Property Z As Single
        Get
            Return Last().Z
        End Get
    End Property

    Public ReadOnly Property ud As Single
        Get
            Return Last().ud
        End Get
    End Property

    Public ReadOnly Property vd As Single
        Get
            Return Last().vd
        End Get
    End Property

    Public ReadOnly Property duv As Single
        Get
            Return Last().duv
        End Get
    End Property

    Public ReadOnly Property T As Integer
        Get
            Return Last().T
        End Get
    End Property

    ''' <summary>Colour status: 0 for a valid reading, 1 when there was no light.</summary>
    Public ReadOnly Property RD As Integer
        Get
            Return Last().RD
        End Get
    End Property

    Public ReadOnly Property RFMA As Integer
        Get
            Last()
            Return 0
        End Get
    End Property

    Public ReadOnly Property FlckrFMA As Single
        Get
            Return Last().FMA
        End Get
    End Property

    Public ReadOnly Property RJEITA As Integer
        Get
            Return If(Last().JEITA = -999.0F, 1, 0)
        End Get
    End Property

    Public ReadOnly Property FlckrJEITA As Single
        Get
            Return Last().JEITA
        End Get
    End Property

    ''' <summary>Flicker level in dB at the given frequency in Hz (1 to 100); -999 for none.</summary>
    Public Function GetSpectrum(frequency As Integer) As Single
        If frequency < 0 OrElse frequency > Reading.MaxBin Then Return -999.0F
        Return Last().Spectrum(frequency)
    End Function
End Class

''' <summary>One memory channel. CalMode -1 means no user calibration: it then reports the standard.</summary>
Friend Class Channel
    Public ID As String = ""
    Public CalProbe As Integer, RefProbe As Integer, CalMode As Integer = -1
    Public HasRef As Boolean, RefX As Single, RefY As Single, RefLv As Single

    Public Sub SetReference(x As Single, y As Single, Lv As Single)
        RefX = x : RefY = y : RefLv = Lv : HasRef = True
        RefProbe = Ca.ProbeSerial
    End Sub
End Class

Public Class Memory
    Private Const Header As String = "CA200SRVRLib stand-in memory file 1"
    Private ReadOnly m_Ca As Ca
    Private m_Channels(99) As Channel
    Private m_ChannelNO As Integer = 0

    Friend Sub New(owner As Ca)
        m_Ca = owner
        For i As Integer = 0 To 99
            m_Channels(i) = New Channel
        Next
    End Sub

    Friend ReadOnly Property CurrentChannel As Channel
        Get
            Return m_Channels(m_ChannelNO)
        End Get
    End Property

    Private Shared Sub CheckProbe(ok As Boolean, probe As Object)
        If Not ok Then Throw Ca.Fault(Ca.ERR_PARAMETER, "Invalid parameter: no probe " & CStr(probe) & ".")
    End Sub

    Public Property ChannelNO As Integer
        Get
            Return m_Ca.Locked(Function() m_ChannelNO)
        End Get
        Set(value As Integer)
            If value < 0 OrElse value > 99 Then Throw Ca.Fault(Ca.ERR_PARAMETER, "Invalid parameter: channel " & value)
            m_Ca.Locked(Sub() m_ChannelNO = value)
        End Set
    End Property

    Public ReadOnly Property ChannelID As String
        Get
            Return m_Ca.Locked(Function() CurrentChannel.ID)
        End Get
    End Property

    Public Sub SetChannelID(id As String)
        If id Is Nothing OrElse id.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}) >= 0 Then
            Throw Ca.Fault(Ca.ERR_PARAMETER, "Invalid parameter: channel ID")
        End If
        m_Ca.Locked(Sub() CurrentChannel.ID = id)
    End Sub

    ''' <summary>Cal mode: 0 A, 1 D65, 2 9300K (the standard, when uncalibrated), 10 User White, 11 User Matrix.</summary>
    Public Sub GetMemoryStatus(probeNumber As Integer, ByRef calProbeSNO As Integer, ByRef refProbeSNO As Integer, ByRef calMode As Integer)
        CheckProbe(probeNumber = 1, probeNumber)
        SyncLock m_Ca.Lock
            Dim ch As Channel = CurrentChannel
            calProbeSNO = ch.CalProbe
            refProbeSNO = ch.RefProbe
            calMode = If(ch.CalMode < 0, m_Ca.CalStandard, ch.CalMode)
        End SyncLock
    End Sub

    ''' <summary>Without a reference set, the channel answers the standard's white at 100 cd/m2.</summary>
    Public Sub GetReferenceColor(probeID As String, ByRef x As Single, ByRef y As Single, ByRef Lv As Single)
        CheckProbe(probeID = "P1", probeID)
        SyncLock m_Ca.Lock
            Dim ch As Channel = CurrentChannel
            If ch.HasRef Then
                x = ch.RefX : y = ch.RefY : Lv = ch.RefLv
            Else
                Dim white()() As Single = {New Single() {0.4476F, 0.4074F}, New Single() {0.3127F, 0.329F}, New Single() {0.2831F, 0.2971F}}
                x = white(m_Ca.CalStandard)(0) : y = white(m_Ca.CalStandard)(1) : Lv = 100
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' File format: the header line, "PROBE serial", then one line per channel 0-99, tab separated:
    ''' "CH", number, cal probe, ref probe, cal mode (-1 none), has-reference 0/1, x, y, Lv, ID.
    ''' </summary>
    Public Sub CopyToFile(probeNumber As Integer, fileName As String)
        CheckProbe(probeNumber = 1, probeNumber)
        Dim lines As New List(Of String) From {Header, "PROBE" & vbTab & Ca.ProbeSerial}
        SyncLock m_Ca.Lock
            For i As Integer = 0 To 99
                Dim c As Channel = m_Channels(i)
                lines.Add(String.Join(vbTab, "CH", i, c.CalProbe, c.RefProbe, c.CalMode, If(c.HasRef, 1, 0),
                    c.RefX.ToString("R", CultureInfo.InvariantCulture), c.RefY.ToString("R", CultureInfo.InvariantCulture),
                    c.RefLv.ToString("R", CultureInfo.InvariantCulture), c.ID))
            Next
        End SyncLock
        Try
            File.WriteAllLines(fileName, lines)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            Throw Ca.Fault(Ca.ERR_FILE, "Cannot write " & fileName & ": " & ex.Message)
        End Try
    End Sub

    Public Sub CopyFromFile(probeNumber As Integer, fileName As String)
        CheckProbe(probeNumber = 1, probeNumber)
        Dim channels() As Channel = ReadMemoryFile(fileName)
        If channels Is Nothing Then Throw Ca.Fault(Ca.ERR_FILE, fileName & " is not a memory file of this instrument.")
        m_Ca.Locked(Sub() m_Channels = channels)
    End Sub

    ''' <summary>-1 for a file not in the memory file format; else the number of calibrated channels.</summary>
    Public Function CheckCalData(probeNumber As Integer, fileName As String) As Integer
        CheckProbe(probeNumber = 1, probeNumber)
        Dim channels() As Channel = ReadMemoryFile(fileName)
        If channels Is Nothing Then Return -1
        Return channels.Count(Function(c) c.CalMode >= 0)
    End Function

    ''' <summary>The channels of a memory file, or Nothing when it is missing or not in the format.</summary>
    Private Shared Function ReadMemoryFile(fileName As String) As Channel()
        Dim lines() As String
        Try
            lines = File.ReadAllLines(fileName)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
            Return Nothing
        End Try
        If lines.Length <> 102 OrElse lines(0) <> Header OrElse Not lines(1).StartsWith("PROBE" & vbTab) Then Return Nothing
        Dim channels(99) As Channel
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        For i As Integer = 0 To 99
            Dim f() As String = lines(i + 2).Split(New Char() {ControlChars.Tab}, 10)
            Dim c As New Channel, n, hasRef As Integer
            If f.Length <> 10 OrElse f(0) <> "CH" OrElse Not Integer.TryParse(f(1), n) OrElse n <> i OrElse
               Not Integer.TryParse(f(2), c.CalProbe) OrElse Not Integer.TryParse(f(3), c.RefProbe) OrElse
               Not Integer.TryParse(f(4), c.CalMode) OrElse Not Integer.TryParse(f(5), hasRef) OrElse hasRef < 0 OrElse hasRef > 1 OrElse
               Not Single.TryParse(f(6), NumberStyles.Float, inv, c.RefX) OrElse Not Single.TryParse(f(7), NumberStyles.Float, inv, c.RefY) OrElse
               Not Single.TryParse(f(8), NumberStyles.Float, inv, c.RefLv) Then Return Nothing
            c.HasRef = hasRef = 1
            c.ID = f(9)
            channels(i) = c
        Next
        Return channels
    End Function
End Class
