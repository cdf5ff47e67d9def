Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The program as its Main starts it: Main runs with the instrument stand-in reading a file the
''' test writes, and a timer hands the running FormContrast to the job, then closes it. The
''' SerialPort stand-in opens "COM1" in the working directory as a file, so an empty file there
''' stands in for the pattern generator and records what is sent. VgMain reads PgFile.txt from
''' Application.StartupPath (the runner's folder under the console runner): each test puts the
''' shipped file there and leaves the folder as it found it.
''' </summary>
Public Class ContrastTests
    Implements IDisposable

    ''' <summary>
    ''' Loaded with throwOnError True, so an assembly or type that cannot be found fails the class
    ''' at once instead of leaving Nothing for RunMain.
    ''' </summary>
    Private Shared ReadOnly program As Type = Type.GetType("Ca200Sample_Contrast.Ca200Sample, Ca200SampleContrast", True)
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own folder under the temp
    ''' path, and the GUID in "N" form keeps the name free of dashes and braces.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "t003" & Guid.NewGuid().ToString("N"))
    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Private pg As PgFileInRunner

    ''' <summary>
    ''' The new folder becomes the working directory, so the relative r.txt written by Run and the
    ''' COM1 file the program opens both land in it.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        pg = New PgFileInRunner
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The old working directory is restored before the folder is deleted, so the process no
        ' longer sits in the folder it removes. The recursive delete also takes r.txt, COM1 and
        ' any saved CSV.
        Environment.CurrentDirectory = oldDir
        pg.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Runs Main on the readings; once the form is up and enabled, job gets it, then it is closed.
    ''' Dialogs are answered with answer (or handed to act). Returns their texts.
    ''' </summary>
    Private Function Run(readings As String, job As Action(Of Form), Optional withPort As Boolean = True,
                         Optional answer As DialogResult = DialogResult.OK, Optional act As Action(Of Form) = Nothing) As List(Of String)
        ' This is written relative to the working directory the constructor set to dir, so the
        ' absolute path given to CA200_READINGS below names the same file.
        File.WriteAllText("r.txt", readings)
        Environment.SetEnvironmentVariable("CA200_READINGS", Path.Combine(dir, "r.txt"))
        ' Without COM1 the program has no port file to open, which
        ' WithoutTheGeneratorTheVgPanelStaysHidden relies on. With it, the file starts empty, so
        ' Sent sees only what this run wrote.
        If withPort Then File.WriteAllText("COM1", "")
        Return RunMain(program, "FormContrast", job, answer, act)
    End Function

    ''' <summary>The commands the generator stand-in received, or those after the first skip.</summary>
    Private Function Sent(Optional skip As Integer = 0) As String()
        ' Passing a skip lets a test ignore the commands written while the program starts up.
        Return Recorded(Path.Combine(dir, "COM1"), skip)
    End Function

    ''' <summary>The point prompts among the message texts, e.g. "Location( 2, 1)".</summary>
    Private Shared Function Prompts(texts As List(Of String)) As String()
        ' Texts without a Location(...) part become an empty string and are dropped, so the result
        ' keeps the prompts in the order they were shown. The pattern stops at the first ')'.
        Return texts.Select(Function(x) Text.RegularExpressions.Regex.Match(x, "Location\([^)]*\)").Value).Where(Function(x) x <> "").ToArray()
    End Function

    ' The 3x3 points: white Lv, black Lv, and X and Z of white as factors of Y (so u'v' and T differ).
    Private Shared ReadOnly W3 As Double() = {200, 190, 180, 195, 205, 210, 185, 198, 202}
    ''' <summary>
    ''' These are the black Lv values for each point. Point 5 (205 / 0.30 = 683.33) gives the lowest
    ''' contrast and point 9 (202 / 0.20 = 1010) the highest.
    ''' </summary>
    Private Shared ReadOnly B3 As Double() = {0.2, 0.25, 0.18, 0.22, 0.3, 0.21, 0.19, 0.24, 0.2}
    ''' <summary>
    ''' Multiplied by Y, these give X and Z. For example, point 1 reads X 200 x 0.9505 = 190.1 and Z
    ''' 200 x 1.089 = 217.8.
    ''' </summary>
    Private Shared ReadOnly Xf As Double() = {0.9505, 0.94, 0.96, 0.95, 0.93, 0.97, 0.955, 0.945, 0.95}
    Private Shared ReadOnly Zf As Double() = {1.089, 1.1, 1.07, 1.09, 1.12, 1.05, 1.08, 1.095, 1.089}

    Private Shared Function Xyz(x As Double, y As Double, z As Double) As String
        ' InvariantCulture keeps '.' decimals in the readings file even while the de-DE test has
        ' changed the thread culture, and each reading ends with a line feed.
        Return String.Format(CultureInfo.InvariantCulture, "{0} {1} {2}", x, y, z) & vbLf
    End Function

    ''' <summary>White then black for each 3x3 point, as a contrast run takes them.</summary>
    Private Shared Function Contrast3x3() As String
        ' This makes eighteen readings, used in order: point i's white (Y from W3, X and Z scaled
        ' by Xf and Zf), then its black with the fixed factors 0.95 and 1.09, so all blacks share
        ' one chromaticity.
        Return String.Concat(Enumerable.Range(0, 9).Select(Function(i) Xyz(W3(i) * Xf(i), W3(i), W3(i) * Zf(i)) & Xyz(B3(i) * 0.95, B3(i), B3(i) * 1.09)))
    End Function

    ''' <summary>The largest u'v' distance between two white points, worked out from X Y Z.</summary>
    Private Shared Function DuvMax() As Double
        ' u' = 4X / (X + 15Y + 3Z) and v' = 9Y / (X + 15Y + 3Z) are taken with Y as 1. Each
        ' point's Y cancels, so the factors alone give the same u'v' as the full readings.
        Dim u = Enumerable.Range(0, 9).Select(Function(i) 4 * Xf(i) / (Xf(i) + 15 + 3 * Zf(i))).ToArray()
        Dim v = Enumerable.Range(0, 9).Select(Function(i) 9 / (Xf(i) + 15 + 3 * Zf(i))).ToArray()
        ' All 81 ordered pairs are compared, including each point with itself at distance 0, so
        ' the maximum is the largest distance between two different points.
        Return (From i In Enumerable.Range(0, 9) From j In Enumerable.Range(0, 9) Select Math.Sqrt((u(i) - u(j)) ^ 2 + (v(i) - v(j)) ^ 2)).Max()
    End Function

    ''' <summary>Chooses 3x3 or 5x5, with or without Contrast, and clicks Measure.</summary>
    Private Shared Sub Measure(f As Form, size3 As Boolean, contrast As Boolean)
        ' Checking one radio button unchecks the other. The assertions that follow Measure rely on
        ' the whole run, prompts included, having finished by the time PerformClick returns.
        Find(Of RadioButton)(f, If(size3, "Option3x3", "Option5x5")).Checked = True
        Find(Of CheckBox)(f, "CheckContrast").Checked = contrast
        Find(Of Button)(f, "CommandMsr").PerformClick()
    End Sub

    <Fact>
    Public Sub StartOpensTheFormWithTheCaAndVgPanels()
        ' One reading is enough because no measurement is taken, and the only dialog is the
        ' zero-cal prompt.
        Dim texts = Run(Xyz(95.05, 100, 108.9), Sub(f)
                                                    Assert.True(Find(Of Control)(f, "ccpanel").Visible)
                                                    Assert.True(DirectCast(Member(f, "_objCaControl"), Form).Visible)
                                                    Assert.True(Find(Of Control)(f, "vgpanel").Visible)
                                                    ' There are 13 columns, matching the CSV header No.
                                                    ' to Time. Later tests read column 6 as Lv, 9 as T
                                                    ' and 10 as duv.
                                                    Assert.Equal(13, Find(Of DataGridView)(f, "grdDataList").ColumnCount)
                                                    ' The xy chart form is placed inside the XyPanel
                                                    ' control rather than shown as a window of its own.
                                                    Assert.Same(f.Controls("XyPanel"), DirectCast(Member(f, "_xyControl1"), Form).Parent)
                                                End Sub)
        Assert.Contains("0-Cal", Assert.Single(texts))
        ' Only the commands from the 19th on are compared, so anything sent before them is not
        ' checked here.
        Assert.Equal({"PATTERN,1,50,50,20,20", "GVIDEOLEVEL,255,255,255", "GRAPHIC", "SQUARESIZE,100,100",
                      "SQUARELOCATION,50,50", "RED,ON", "GREEN,ON", "BLUE,ON"}, Sent(18))
    End Sub

    <Fact>
    Public Sub WithoutTheGeneratorTheVgPanelStaysHidden()
        Dim texts = Run(Xyz(95.05, 100, 108.9), Sub(f)
                                                    ' With no COM1 file the VG panel is hidden, yet
                                                    ' CheckContrast stays enabled, unlike the
                                                    ' InitVGControl failure checked at the end of this
                                                    ' class.
                                                    Assert.False(Find(Of Control)(f, "vgpanel").Visible)
                                                    Assert.True(Find(Of CheckBox)(f, "CheckContrast").Enabled)
                                                End Sub, withPort:=False)
        Assert.Contains("0-Cal", Assert.Single(texts))
    End Sub

    <Fact>
    Public Sub ZeroCalDropsTheLastReading()
        Run(Xyz(95.05, 100, 108.9), Sub(f)
                                        ' objCa is the module's shared instrument object, read by
                                        ' reflection.
                                        Dim ca = DirectCast(Member(program, "objCa"), CA200SRVRLib.Ca)
                                        ca.Measure()
                                        ' The file's only reading has Y 100, so calling Measure
                                        ' directly gives Lv 100.
                                        Assert.Equal(100.0F, ca.SingleProbe.Lv)
                                        Find(Of Button)(f, "Command0Cal").PerformClick()
                                        ' After zero calibration the probe has no reading left, so
                                        ' reading Lv throws COMException, as it also does when a
                                        ' run is cancelled before any reading.
                                        Assert.Throws(Of Runtime.InteropServices.COMException)(Function() ca.SingleProbe.Lv)
                                    End Sub)
    End Sub

    <Fact>
    Public Sub Measure3x3WithContrastTakesWhiteThenBlackAtEachPoint()
        Dim texts = Run(Contrast3x3(), Sub(f)
                                           Measure(f, True, True)
                                           ' Column 6 holds Lv formatted as 0.0###, so 200 shows
                                           ' as 200.0 and 0.25 as 0.25.
                                           Dim g = Find(Of DataGridView)(f, "grdDataList")
                                           ' White rows 0 to 8, black rows 10 to 18.
                                           Assert.Equal(W3.Select(Function(x) x.ToString("0.0###")), Enumerable.Range(0, 9).Select(Function(r) CStr(g.Item(6, r).Value)))
                                           Assert.Equal(B3.Select(Function(x) x.ToString("0.0###")), Enumerable.Range(10, 9).Select(Function(r) CStr(g.Item(6, r).Value)))
                                           ' Row 9 is left blank between the white block and the
                                           ' black block.
                                           Assert.Null(g.Item(6, 9).Value)
                                           ' The nine points sit on the 5x5 label board at its
                                           ' corners, edge middles and centre. Counting five to a
                                           ' row, these are labels 1, 3, 5, 11, 13, 15, 21, 23 and
                                           ' 25.
                                           Assert.Equal(W3.Select(Function(x) x.ToString("##0.00")), {1, 3, 5, 11, 13, 15, 21, 23, 25}.Select(Function(n) Find(Of Label)(f, "_Label3_" & n).Text))
                                           ' (210 - 180) / 210, (0.30 - 0.18) / 0.30, (1010 - 683.33) / 1010
                                           Assert.Equal({"14.3%", "40.0%", "32.3%", DuvMax().ToString("0.000")},
                                                        {"LabelWU", "LabelBU", "LabelCU", "Labelduv"}.Select(Function(n) Find(Of Label)(f, n).Text))
                                           ' sContrastmin is point 5's contrast, 205 / 0.30.
                                           Assert.Equal(683.33, CSng(Member(f, "sContrastmin")), 2)
                                           ' The temperatures come from the T column of the white
                                           ' rows, and uniformity is (max - min) / max, compared
                                           ' to five places.
                                           Dim t = Enumerable.Range(0, 9).Select(Function(r) CInt(g.Item(9, r).Value)).ToArray()
                                           Assert.Equal((t.Max() - t.Min()) / t.Max(), CSng(Member(f, "sTempU")), 5)
                                       End Sub)
        ' The first coordinate changes fastest: x runs from 1 to 3 in each row before y moves on.
        Assert.Equal({"Location( 1, 1)", "Location( 2, 1)", "Location( 3, 1)", "Location( 1, 2)", "Location( 2, 2)",
                      "Location( 3, 2)", "Location( 1, 3)", "Location( 2, 3)", "Location( 3, 3)"}, Prompts(texts))
        Dim vg = Sent()
        ' The PATTERN,0,50,50,100,100 command and the five commands after it are skipped, leaving
        ' only what was sent during the nine points.
        vg = vg.Skip(Array.IndexOf(vg, "PATTERN,0,50,50,100,100") + 6).ToArray()
        ' Each point adds exactly four commands, level 0 and then back to 255, each followed by
        ' GRAPHIC. This matches the white-then-black order of each point's readings.
        Assert.Equal(Enumerable.Repeat({"GVIDEOLEVEL,0,0,0", "GRAPHIC", "GVIDEOLEVEL,255,255,255", "GRAPHIC"}, 9).SelectMany(Function(x) x), vg)
    End Sub

    ''' <summary>Point 13 is green, far off the locus, so the stand-in gives it no temperature.</summary>
    <Fact>
    Public Sub Measure5x5UniformityOnlyTakesWhiteAlone()
        ' Lv rises by 2.5 per point from 150 to 210, so white uniformity is (210 - 150) / 210 =
        ' 28.6%.
        Dim lv = Enumerable.Range(0, 25).Select(Function(i) 150 + 2.5 * i).ToArray()
        ' Index 12, the centre point 13, gets X 0.6Y and Z 0.3Y, while every other point shares
        ' one chromaticity.
        Dim readings = String.Concat(lv.Select(Function(y, i) If(i = 12, Xyz(y * 0.6, y, y * 0.3), Xyz(y * 0.9505, y, y * 1.089))))
        Dim texts = Run(readings, Sub(f)
                                      Measure(f, False, False)
                                      Dim g = Find(Of DataGridView)(f, "grdDataList")
                                      Assert.Equal(lv.Select(Function(x) x.ToString("0.0###")), Enumerable.Range(0, 25).Select(Function(r) CStr(g.Item(6, r).Value)))
                                      ' That point's T and duv cells show '-'.
                                      Assert.Equal({"-", "-"}, {g.Item(9, 12).Value, g.Item(10, 12).Value})
                                      ' With contrast off, no black rows are written. Row 26 is
                                      ' where a black block would begin after the one-row gap, as
                                      ' row 10 does for 3x3.
                                      Assert.Null(g.Item(6, 26).Value)
                                      Assert.Equal(lv.Select(Function(x) x.ToString("##0.00")), Enumerable.Range(1, 25).Select(Function(n) Find(Of Label)(f, "_Label3_" & n).Text))
                                      ' The point without temperature stays out of the minimum and the mean.
                                      Dim t = CInt(g.Item(9, 0).Value)
                                      ' The other 24 points share one chromaticity, so the
                                      ' minimum, mean and maximum temperatures are equal and
                                      ' LabelTU reads 0.0%.
                                      Assert.Equal({t, t, t}, {"lTempmin", "lTempmean", "lTempmax"}.Select(Function(n) CInt(Member(f, n))))
                                      ' With no black readings, black and contrast uniformity show
                                      ' 0.0%.
                                      Assert.Equal({"28.6%", "0.0%", "0.0%", "0.0%"}, {"LabelWU", "LabelBU", "LabelCU", "LabelTU"}.Select(Function(n) Find(Of Label)(f, n).Text))
                                  End Sub)
        ' There are 25 prompts, ending at the far corner (5, 5).
        Assert.Equal(25, Prompts(texts).Length)
        Assert.Equal("Location( 5, 5)", Prompts(texts).Last())
        ' Without contrast, the generator is never switched to black.
        Assert.DoesNotContain("GVIDEOLEVEL,0,0,0", Sent())
    End Sub

    <Fact>
    Public Sub TheBoardCyclesWhiteContrastBlackTemp()
        Run(Contrast3x3(), Sub(f)
                               Measure(f, True, True)
                               ' The frame title names the quantity on the board, and _Label3_1
                               ' shows point 1's value of it.
                               Dim frame = Find(Of GroupBox)(f, "FrameUniformity")
                               Dim first = Find(Of Label)(f, "_Label3_1")
                               Dim seen As New List(Of String)
                               ' Starting from White Lv, Down steps through Contrast (200 / 0.20 =
                               ' 1000), Black Lv and White Temp, then back to White Lv.
                               For i = 1 To 4
                                   Find(Of Button)(f, "DownBtn").PerformClick()
                                   seen.Add(frame.Text & " " & first.Text)
                               Next
                               ' Up from White Lv goes back to White Temp. Once contrast is turned
                               ' off, Up from White Temp goes to White Lv, skipping Black Lv and
                               ' Contrast.
                               Find(Of Button)(f, "UpBtn").PerformClick()
                               seen.Add(frame.Text)
                               Find(Of CheckBox)(f, "CheckContrast").Checked = False
                               Find(Of Button)(f, "UpBtn").PerformClick()
                               seen.Add(frame.Text)
                               Dim t = Find(Of DataGridView)(f, "grdDataList").Item(9, 0).Value
                               Assert.Equal({"Contrast 1:1000", "Black Lv 0.20", "White Temp " & CInt(t), "White Lv 200.00", "White Temp", "White Lv"}, seen)
                           End Sub)
    End Sub

    ''' <summary>Clicks Save... with the dialog in dir (Mono's would open in the folder it last used).</summary>
    Private Sub ClickSave(f As Form)
        DirectCast(Member(f, "_cmdDiagSave"), SaveFileDialog).InitialDirectory = dir
        Find(Of Button)(f, "CommandSave").PerformClick()
    End Sub

    ''' <summary>Types "contrast" into the save dialog and clicks Save after this tick; message boxes get OK.</summary>
    Private Shared Sub SaveAsContrast(d As Form)
        ' Any window not titled Save As, such as a message box after saving, is closed with OK.
        If d.Text <> "Save As" Then d.DialogResult = DialogResult.OK : Exit Sub
        ' Single throws if no ComboBox or more than one matches, so the test fails rather than
        ' typing into the wrong box.
        d.Controls.OfType(Of ComboBox)().Single(Function(c) c.Text = "" OrElse c.Text = "contrast").Text = "contrast"
        d.BeginInvoke(New Action(AddressOf d.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick))
    End Sub

    <Fact>
    Public Sub SaveWritesTheCsv()
        Run(Contrast3x3(), Sub(f)
                               Measure(f, True, True)
                               ClickSave(f)
                           End Sub, act:=AddressOf SaveAsContrast)
        Dim lines = File.ReadAllLines(Path.Combine(dir, "contrast.csv"))
        ' The 31 lines are: title, header, nine white rows, the Black marker, nine black rows, six
        ' statistics lines, the temperature header and its values, and two du'v' lines.
        Assert.Equal(31, lines.Length)
        Assert.Equal({"Contrast3x3", "No.,X,Y,Z,x,y,Lv,ud,vd,T,duv,Date,Time"}, lines.Take(2))
        ' For point 1 white, X = 200 x 0.9505 = 190.10, Z = 200 x 1.089 = 217.80 and x = 190.1 /
        ' 607.9 = 0.3127.
        Assert.StartsWith("001,190.10,200.00,217.80,0.3127,0.3290,200.0,0.1978,0.4683,", lines(2))
        Assert.StartsWith("009,191.90,202.00,219.98,", lines(10))
        Assert.Equal("""Black""", lines(11))
        ' Black readings are 0.95Y, Y and 1.09Y, so for Y 0.20 they round to 0.19, 0.20 and 0.22.
        Assert.StartsWith("001,0.19,0.20,0.22,", lines(12))
        Assert.StartsWith("009,0.19,0.20,0.22,", lines(20))
        ' The averages are white 1765 / 9 = 196.11, black 1.99 / 9 = 0.22 and contrast 8138.38 / 9
        ' = 904.26. Each uniformity is (max - min) / max.
        Assert.Equal({"White Average,White Min,White Max,White Uniformity", "196.11,180.00,210.00,14.3%",
                      "Black Average,Black Min,Black Max,Black Uniformity", "0.22,0.18,0.30,40.0%",
                      "Contrast Average,Contrast Min,Contrast Max,Contrast Uniformity", "904.26,683.33,1010.00,32.3%"}, lines.Skip(21).Take(6))
        ' The temperature values after this header are not compared.
        Assert.Equal("Temp Average,Temp Min,Temp Max,Temp Uniformity", lines(27))
        ' du'v' is written with four decimals in the file and three on the label.
        Assert.Equal({"""du'v' Max""", """" & DuvMax().ToString("0.0000") & """"}, lines.Skip(29))
    End Sub

    ''' <summary>The file is held open without sharing by another program (here the test).</summary>
    <Fact>
    Public Sub SaveToAFileThatCannotBeOpenedSaysSo()
        Dim texts As List(Of String)
        ' FileShare.None keeps the file locked for the whole run, so the program cannot open it
        ' for writing.
        Using File.Open(Path.Combine(dir, "contrast.csv"), FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            texts = Run(Contrast3x3(), Sub(f)
                                           ' The file already exists, so the dialog would ask
                                           ' before overwriting unless OverwritePrompt is off.
                                           DirectCast(Member(f, "_cmdDiagSave"), SaveFileDialog).OverwritePrompt = False
                                           ClickSave(f)
                                       End Sub, act:=AddressOf SaveAsContrast)
        End Using
        Assert.Contains("Not saved", texts.Last())
        ' A length of 0 shows that nothing reached the locked file.
        Assert.Equal(0, New FileInfo(Path.Combine(dir, "contrast.csv")).Length)
    End Sub

    ''' <summary>Where "," is the decimal separator, ";" separates the fields.</summary>
    <Fact>
    Public Sub SaveSeparatesWithSemicolonsWhereTheDecimalSeparatorIsAComma()
        Dim kept = Threading.Thread.CurrentThread.CurrentCulture
        ' The culture is set before Run so Main and the save both see de-DE, and it is restored in
        ' Finally so later tests on this thread keep the old culture.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            Run(Contrast3x3(), Sub(f)
                                   ' Without contrast the title reads Uniformity3x3, and the white
                                   ' statistics follow the nine white rows directly.
                                   Measure(f, True, False)
                                   ClickSave(f)
                               End Sub, act:=AddressOf SaveAsContrast)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = kept
        End Try
        Dim lines = File.ReadAllLines(Path.Combine(dir, "contrast.csv"))
        Assert.Equal({"Uniformity3x3", "No.;X;Y;Z;x;y;Lv;ud;vd;T;duv;Date;Time"}, lines.Take(2))
        Assert.StartsWith("001;190,10;200,00;217,80;0,3127;", lines(2))
        Assert.Equal("White Average;White Min;White Max;White Uniformity", lines(11))
    End Sub

    <Fact>
    Public Sub TheSettingsDialogReachesTheFormThroughItsUpdateEvent()
        Run(Xyz(95.05, 100, 108.9), Sub(f)
                                        Dim panel = Member(f, "_objCaControl")
                                        ' The panel's Update_RenamedEvent delegate lists the
                                        ' attached handlers, and the form's CaControl1_UpdateEvent
                                        ' must be one of them.
                                        Dim update = DirectCast(Member(panel, "Update_RenamedEvent"), [Delegate])
                                        Assert.Contains(update.GetInvocationList(), Function(h) h.Target Is f AndAlso h.Method.Name = "CaControl1_UpdateEvent")
                                        Find(Of Button)(f, "CommandCaSetting").PerformClick()
                                        ' Choosing _OptionDisplayMode_1 in the dialog and clicking
                                        ' Set leaves the instrument in display mode 1.
                                        Assert.Equal(1, DirectCast(Member(program, "objCa"), CA200SRVRLib.Ca).DisplayMode)
                                    End Sub,
            act:=Sub(d)
                     ' Only the settings dialog is filled in, and any other dialog, such as the
                     ' zero-cal prompt, gets OK.
                     If d.Name <> "FormCaSetting" Then d.DialogResult = DialogResult.OK : Exit Sub
                     Find(Of RadioButton)(d, "_OptionDisplayMode_1").Checked = True
                     Find(Of Button)(d, "CommandSet").PerformClick()
                 End Sub)
    End Sub

    ''' <summary>A black reading of 0 (below the range on a dark panel) would make the contrast infinite.</summary>
    <Theory>
    <InlineData("0 0 0", "0.19 0.2 0.22")>
    <InlineData("190.1 200 217.8", "0 0 0")>
    Public Sub MeasureStopsWhenAWhiteOrBlackReadingHasNoLight(white As String, black As String)
        ' Just one white and one black reading are given, since the run must stop at the first
        ' point.
        Dim texts = Run(white & vbLf & black & vbLf, Sub(f)
                                                         Measure(f, True, True)
                                                         ' After the stop, the du'v' label reads -1.000 and
                                                         ' Measure is enabled again.
                                                         Assert.Equal("-1.000", Find(Of Label)(f, "Labelduv").Text)
                                                         Assert.True(Find(Of Button)(f, "CommandMsr").Enabled)
                                                     End Sub)
        Assert.Single(Prompts(texts))
        Assert.Contains(texts, Function(x) x.Contains("detected Lv <= 0"))
    End Sub

    ''' <summary>The stand-in's second reading is taken away, so its Measure fails as a lost probe's does.</summary>
    <Fact>
    Public Sub MeasureStopsWhenAReadingFails()
        Dim texts = Run(Contrast3x3(), Sub(f)
                                           Dim ca = Member(program, "objCa")
                                           ' With contrast off, each point takes one reading, so
                                           ' slot 1 is point 2's reading. Point 1 (200.0) is
                                           ' stored and the run stops at point 2.
                                           DirectCast(Member(ca, "m_Readings"), IList)(1) = Nothing
                                           Measure(f, True, False)
                                           Dim g = Find(Of DataGridView)(f, "grdDataList")
                                           Assert.Equal("200.0", g.Item(6, 0).Value)
                                           Assert.Null(g.Item(6, 1).Value)
                                       End Sub)
        Assert.Equal(2, Prompts(texts).Length)
        ' The last message is the error, not a third prompt.
        Assert.DoesNotContain("Location", texts.Last())
    End Sub

    ''' <summary>
    ''' Closing each point's prompt activates the form again under Windows (here raised by hand):
    ''' the run keeps every point on the chart and the grid keeps its 500 rows.
    ''' </summary>
    <Fact>
    Public Sub ActivatingTheFormKeepsTheRunsChartAndGrid()
        Run(Contrast3x3(), Sub(f)
                               Measure(f, True, True)
                               ' The grid keeps its 500 rows, and all nine white and nine black
                               ' points stay visible on the chart.
                               Assert.Equal(500, Find(Of DataGridView)(f, "grdDataList").RowCount)
                               Dim data = DirectCast(Member(Member(f, "_xyControl1"), "Data"), Array)
                               Assert.Equal(18, data.Cast(Of Object)().Count(Function(p) CBool(Member(p, "bVisibleFlag"))))
                           End Sub,
            act:=Sub(d)
                     Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Name = "FormContrast")
                     ' OnActivated is protected, so it is called by reflection on the open
                     ' FormContrast before each dialog is answered.
                     If f IsNot Nothing Then GetType(Form).GetMethod("OnActivated", AnyMember).Invoke(f, {EventArgs.Empty})
                     d.DialogResult = DialogResult.OK
                 End Sub)
    End Sub

    <Fact>
    Public Sub MeasureCancelledAtAPointTakesNoReading()
        Dim texts = Run(Contrast3x3(), Sub(f)
                                           Measure(f, True, True)
                                           ' Cancelling the first prompt stops the run before any
                                           ' reading, so the grid is empty and the probe has no Lv
                                           ' to give.
                                           Assert.Null(Find(Of DataGridView)(f, "grdDataList").Item(6, 0).Value)
                                           Assert.Throws(Of Runtime.InteropServices.COMException)(Function() DirectCast(Member(program, "objProbe"), CA200SRVRLib.Probe).Lv)
                                       End Sub, answer:=DialogResult.Cancel)
        Assert.Single(Prompts(texts))
    End Sub

    ''' <summary>
    ''' A generator that fails to start by an error (here its timing file is missing) takes the
    ''' "Cannot use VG!" path of InitVGControl, which leaves only uniformity measurable.
    ''' </summary>
    <Fact>
    Public Sub InitVGControlFailingLeavesOnlyUniformity()
        Dim texts = Run(Xyz(95.05, 100, 108.9), Sub(f)
                                                    ' With the file at pg.FilePath gone, InitVGControl
                                                    ' is run again on the already open form.
                                                    File.Delete(pg.FilePath)
                                                    f.GetType().GetMethod("InitVGControl").Invoke(f, Nothing)
                                                    ' Unlike a missing port, this path also disables
                                                    ' CheckContrast.
                                                    Assert.False(Find(Of CheckBox)(f, "CheckContrast").Enabled)
                                                    Assert.False(Find(Of Control)(f, "vgpanel").Visible)
                                                End Sub)
        Assert.Contains("Cannot use VG!", texts.Last())
    End Sub
End Class
