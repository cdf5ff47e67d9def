' Stand-in for the CS-1000 spectroradiometer that 001 (CommandCsMeasure) drives over serial port 1,
' not the instrument's own software. socat runs it on the port, its standard input and output being
' the line: socat pty,link=COM1,raw,echo=0 EXEC:"mono /path/CS1000.exe"
' Commands end with CR; every reply ends with CR LF:
'   RMT,1 / RMT,0 (remote on/off), BDR,1,0,0 (output format)  ->  OK00
'   MES,1  ->  "OK," and the measuring time in seconds ("1.0"), then OK00 once that time has passed
'   &      ->  the last measurement: Le,Lv,X,Y,Z,x,y,u',v',T,duv (ER10 before any MES)
'   anything else  ->  ER00
' Readings come from the text file named by the environment variable CS1000_READINGS: each line that
' is not empty and does not start with # is one reading "X Y Z"; each MES takes the next line and
' wraps at the end. Lv is Y; x, y, u', v', T and duv are computed from X Y Z; Le is taken as the
' radiance of 555 nm light of that luminance (Lv / 683), as no spectrum is known. Without a readings
' file it ends at once, and socat with it, so the port is gone as when no instrument is attached.
Module CS1000
    Const MeasuringTime As Double = 1.0

    Sub Main()
        Dim readings As New List(Of Double())
        Dim path As String = Environment.GetEnvironmentVariable("CS1000_READINGS")
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
            Console.Error.WriteLine("CS1000 stand-in: CS1000_READINGS does not name a readings file.")
            Return
        End If
        For Each line As String In File.ReadAllLines(path)
            Dim text As String = line.Trim()
            If text = "" OrElse text.StartsWith("#") Then Continue For
            Dim parts() As String = text.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            Dim v(2) As Double
            If parts.Length <> 3 OrElse Not Double.TryParse(parts(0), NumberStyles.Float, CultureInfo.InvariantCulture, v(0)) OrElse
               Not Double.TryParse(parts(1), NumberStyles.Float, CultureInfo.InvariantCulture, v(1)) OrElse
               Not Double.TryParse(parts(2), NumberStyles.Float, CultureInfo.InvariantCulture, v(2)) Then
                Console.Error.WriteLine("CS1000 stand-in: expected ""X Y Z"", found """ & text & """.")
                Return
            End If
            readings.Add(v)
        Next
        If readings.Count = 0 Then Return

        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim nextReading As Integer = 0
        Dim last As String = Nothing
        Dim command As New System.Text.StringBuilder
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If b = 10 Then Continue Do
            If b <> 13 Then
                command.Append(ChrW(b))
                Continue Do
            End If
            Select Case command.ToString()
                Case "RMT,1", "RMT,0", "BDR,1,0,0"
                    Reply(output, "OK00")
                Case "MES,1"
                    Reply(output, "OK," & MeasuringTime.ToString("0.0", CultureInfo.InvariantCulture))
                    last = DataLine(readings(nextReading))
                    nextReading = (nextReading + 1) Mod readings.Count
                    Threading.Thread.Sleep(CInt(MeasuringTime * 1000))
                    Reply(output, "OK00")
                Case "&"
                    Reply(output, If(last, "ER10"))
                Case Else
                    Reply(output, "ER00")
            End Select
            command.Clear()
        Loop
    End Sub

    Private Sub Reply(output As Stream, text As String)
        Dim data() As Byte = System.Text.Encoding.ASCII.GetBytes(text & vbCrLf)
        output.Write(data, 0, data.Length)
        output.Flush()
    End Sub

    ''' <summary>The "&amp;" answer; each field fits the width 001's AnalizeData reads.</summary>
    Private Function DataLine(v() As Double) As String
        Dim X As Double = v(0), Y As Double = v(1), Z As Double = v(2)
        Dim sum As Double = X + Y + Z, d As Double = X + 15 * Y + 3 * Z
        Dim sx, sy, ud, vd, duvValue As Double, T As Integer = -1
        If sum > 0 AndAlso Y > 0 Then
            sx = X / sum : sy = Y / sum : ud = 4 * X / d : vd = 9 * Y / d
            Dim cct As Double
            duvValue = Duv(ud, 2 * vd / 3, cct)
            If Math.Abs(duvValue) <= 0.05 AndAlso cct > 0 Then T = CInt(Math.Round(cct))
        End If
        Return String.Join(",", Fit(Y / 683, 8), Fit(Y, 9), Fit(X, 8), Fit(Y, 8), Fit(Z, 8),
                           Fit(sx, 6), Fit(sy, 6), Fit(ud, 6), Fit(vd, 6), T.ToString(CultureInfo.InvariantCulture), Fit(duvValue, 9))
    End Function

    ''' <summary>The value with as many decimals as fit in width characters (at most 4 for 6, else 6).</summary>
    Private Function Fit(value As Double, width As Integer) As String
        For decimals As Integer = Math.Min(width - 2, 6) To 0 Step -1
            Dim s As String = value.ToString("F" & decimals, CultureInfo.InvariantCulture)
            If s.Length <= width Then Return s
        Next
        Return value.ToString("0.0E+0", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Planckian locus in CIE 1960 uv (Krystek's approximation, 1000 K to 15000 K).</summary>
    Private Sub Planck(T As Double, ByRef u As Double, ByRef v As Double)
        u = (0.860117757 + 0.000154118254 * T + 0.000000128641212 * T * T) / (1 + 0.000842420235 * T + 0.000000708145163 * T * T)
        v = (0.317398726 + 0.0000422806245 * T + 0.0000000420481691 * T * T) / (1 - 0.0000289741816 * T + 0.000000161456053 * T * T)
    End Sub

    ''' <summary>
    ''' Signed distance in uv to the nearest locus point, positive above the locus; T gets that
    ''' point's temperature (the correlated colour temperature), or -1 at a range end.
    ''' </summary>
    Private Function Duv(u As Double, v As Double, ByRef T As Double) As Double
        Const MinMired As Double = 1000000.0 / 15000, MaxMired As Double = 1000
        Dim best As Double = Double.MaxValue, bestMired As Double = MinMired, pu, pv As Double
        For mired As Double = MinMired To MaxMired Step 0.01
            Planck(1000000.0 / mired, pu, pv)
            Dim dist As Double = (u - pu) ^ 2 + (v - pv) ^ 2
            If dist < best Then best = dist : bestMired = mired
        Next
        T = If(bestMired - MinMired < 0.01 OrElse MaxMired - bestMired < 0.01, -1, 1000000.0 / bestMired)
        Planck(1000000.0 / bestMired, pu, pv)
        Return Math.Sign(v - pv) * Math.Sqrt(best)
    End Function
End Module
