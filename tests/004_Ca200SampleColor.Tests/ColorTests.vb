Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Xunit

''' <summary>
''' FormMeasurement as Ca200Sample.Main joins it, on the instrument stand-in reading a readings file
''' written to a temporary folder. The program's types are Friend, so they are reached by reflection.
''' The pattern generator is not set up here, so the VG panel stays offline (VgMain still reads its
''' PgFile.txt, put in the runner's folder as the program has it beside itself).
''' </summary>
Public Class ColorTests
    Implements IDisposable

    ''' <summary>
    ''' The assembly is loaded by name, and its Friend types are then looked up by string and driven
    ''' through reflection.
    ''' </summary>
    Private Shared ReadOnly Prog As Assembly = Assembly.Load("Ca200SampleColor")
    ''' <summary>
    ''' The module's shared fields, such as objCa and typCurrentRefereceData, are read and set
    ''' through this type.
    ''' </summary>
    Private Shared ReadOnly Mdl As Type = Prog.GetType("Ca200Sample_Color.Ca200Sample")
    ' white, red, green, blue: X Y Z FMA% JEITA dB
    Private Const Lines As String = "95.05 100 108.9 3.2 -38.5" & vbLf & "41.24 21.26 1.93 2.1 -41" & vbLf &
                                    "35.76 71.52 11.92 2.8 -39.2" & vbLf & "18.05 7.22 95.05 4.5 -35" & vbLf
    ''' <summary>
    ''' Each test instance gets its own folder for the readings file, the CA panel's settings and
    ''' any saved CSV. Dispose deletes the folder.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "t004" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The culture is captured at construction because several tests switch to de-DE, and Dispose
    ''' puts it back.
    ''' </summary>
    Private ReadOnly culture As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ca As CA200SRVRLib.Ca
    ''' <summary>
    ''' f is set by Open or, in the Main test, by the timer handler. Dispose only disposes it when
    ''' it was set.
    ''' </summary>
    Private f As Form
    Private pg As PgFileInRunner

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The CA panel's settings file (under the local application data folder) stays in this folder.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dir)
        ' Readings are used in file order and start again after the fourth line. So reading 600 is
        ' the blue line: 599 mod 4 = 3, giving X 18.05.
        File.WriteAllText(Path.Combine(dir, "readings.txt"), Lines)
        Environment.SetEnvironmentVariable("CA200_READINGS", Path.Combine(dir, "readings.txt"))
        pg = New PgFileInRunner
    End Sub

    ''' <summary>
    ''' The culture is restored first, then the form and pg are disposed, and the folder is deleted
    ''' last with everything in it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = culture
        If f IsNot Nothing Then f.Dispose()
        pg.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Shared Sub SetM(name As String, value As Object)
        ' GetField without binding flags finds only public fields, so each name must be a public
        ' shared field of the module. Nothing is passed as the target because the fields are
        ' shared.
        Mdl.GetField(name).SetValue(Nothing, value)
    End Sub

    Private Function Fm(name As String) As Object
        ' A property of that name is preferred, otherwise the field is used. A name that is
        ' neither ends in a NullReferenceException on the field lookup.
        Dim p = f.GetType().GetProperty(name, AnyMember)
        Return If(p IsNot Nothing, p.GetValue(f), f.GetType().GetField(name, AnyMember).GetValue(f))
    End Function

    Private Function Run(name As String, ParamArray args() As Object) As Object
        ' This lets event handlers be called directly by name. Anything the method throws arrives
        ' wrapped in a TargetInvocationException.
        Return f.GetType().GetMethod(name, AnyMember).Invoke(f, args)
    End Function

    Private Function Ctl(Of T As Control)(name As String, Optional owner As Control = Nothing) As T
        ' Controls.Find searches every nested control of owner (the form by default), and Single
        ' makes a missing or repeated name fail the test.
        Return DirectCast(If(owner, f).Controls.Find(name, True).Single(), T)
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Ctl(Of DataGridView)("grdDataList")
        End Get
    End Property

    Private Function Row(i As Integer) As String()
        ' Empty cells come back as Nothing, which lets tests check that a row was not filled.
        Return Enumerable.Range(0, Grid.ColumnCount).Select(Function(c) CStr(Grid.Item(c, i).Value)).ToArray()
    End Function

    ''' <summary>The reference colour the form holds (Ca200Sample.typCurrentRefereceData).</summary>
    Private Function Ref(field As String) As Single
        ' The record is a structure. GetValue returns a boxed copy, which is enough for reading
        ' it.
        Dim r = Mdl.GetField("typCurrentRefereceData").GetValue(Nothing)
        Return CSng(r.GetType().GetField(field).GetValue(r))
    End Function

    ''' <summary>Slot i of the xy diagram: x, y and whether it is shown.</summary>
    Private Function Point(i As Integer) As Tuple(Of Single, Single, Boolean)
        ' This is slot i of the xy control's Data array. The tests map grid row r to slot r + 1.
        Dim p = DirectCast(Fm("xyControl1").GetType().GetField("Data", AnyMember).GetValue(Fm("xyControl1")), Array).GetValue(i)
        Dim v = Function(n As String) p.GetType().GetField(n, AnyMember).GetValue(p)
        Return Tuple.Create(CSng(v("xx")), CSng(v("yy")), CBool(v("bVisibleFlag")))
    End Function

    ''' <summary>Main's steps from the instrument to the form, without its prompt and message loop.</summary>
    Private Sub Open()
        ' The steps follow Main's order: connect, fill the module's shared fields, load the
        ' probe's reference colour, then build and show the form.
        Dim ca200 As New CA200SRVRLib.Ca200
        ca200.AutoConnect()
        ca = ca200.SingleCa
        SetM("objCa200", ca200) : SetM("objCa", ca) : SetM("objProbe", ca.SingleProbe) : SetM("objMemory", ca.Memory)
        SetM("objProbeInfo", ca.SingleProbe) : SetM("CA_Type", ca.CAType) : SetM("Probe_Type", ca.SingleProbe.TypeName)
        SetM("gstrLvOrEv", "Lv")
        ' Typed ValueType so that VB does not pass the boxed record on as a copy.
        Dim r As ValueType = Mdl.GetField("typCurrentRefereceData").GetValue(Nothing)
        Dim x, y, lv As Single
        ca.Memory.GetReferenceColor(ca.SingleProbe.ID, x, y, lv)
        ' The three SetValue calls change the boxed record itself, which is then written back into
        ' the shared field.
        r.GetType().GetField("sRefx").SetValue(r, x) : r.GetType().GetField("sRefy").SetValue(r, y) : r.GetType().GetField("sRefLv").SetValue(r, lv)
        Mdl.GetField("typCurrentRefereceData").SetValue(Nothing, r)
        f = DirectCast(Activator.CreateInstance(Prog.GetType("Ca200Sample_Color.FormMeasurement")), Form)
        f.Show()
        ' The form stays disabled while the panels are wired, then gets Tag END and is enabled.
        ' This is the same state the Main test waits for before reading the window.
        f.Enabled = False
        Run("InitVGControl")
        ' DoEvents lets the newly shown form handle its pending messages before the panels are
        ' given the instrument.
        Application.DoEvents()
        Dim panel As CaControl.CaControl = Fm("objCaControl")
        panel.Ca = ca : panel.Probe = ca.SingleProbe : panel.Memory = ca.Memory
        ' Fm returns Object, so these assignments are resolved late-bound at run time.
        Fm("xyControl1").Probe = ca.SingleProbe : Fm("xyControl1").Ca = ca
        panel.UpdateCaInfo() : panel.UpdateMemoryInfo()
        f.Tag = "END"
        f.Enabled = True
    End Sub

    Private Sub Click(name As String)
        Ctl(Of Button)(name).PerformClick()
    End Sub

    ''' <summary>Types text into a box and leaves it, answering any message; returns the messages.</summary>
    Private Function Enter(box As String, text As String) As String
        Using d As New Dialogs
            Ctl(Of TextBox)(box).Text = text
            ' The Leave handler's name is built from the box name. _TextRefData_0 loses its
            ' leading underscore, its trailing 0, 1 or 2 and the underscore before that, giving
            ' TextRefData_Leave. TextCountVal is unchanged, giving TextCountVal_Leave.
            Run(box.TrimStart("_"c).TrimEnd("0"c, "1"c, "2"c).TrimEnd("_"c) & "_Leave", Ctl(Of TextBox)(box), EventArgs.Empty)
            Return d.AllText
        End Using
    End Function

    Private Sub Continuous(count As String, sec As String, fast As Boolean)
        Ctl(Of RadioButton)("OptionCont").Checked = True
        ' _OptionFast_1 picks fast mode and _OptionFast_0 picks normal mode.
        Ctl(Of RadioButton)(If(fast, "_OptionFast_1", "_OptionFast_0")).Checked = True
        Ctl(Of TextBox)("TextCountVal").Text = count
        Ctl(Of TextBox)("TextIntervalSec").Text = sec
    End Sub

    ''' <summary>Save... with the file dialog answered by the given path and any message closed; returns the messages.</summary>
    Private Function SaveAs(name As String) As String
        ' Mono's file dialog opens in the folder it used last, which an earlier test has deleted.
        DirectCast(Fm("cmdDiagSave"), SaveFileDialog).InitialDirectory = dir
        Using d As New Dialogs(act:=Sub(dlg)
                                        ' The search covers the dialog's controls and one level of
                                        ' their children, which reaches the file name box and the
                                        ' Save button.
                                        Dim all = dlg.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)().Concat({c}))
                                        ' Windows without a Save button, such as message boxes
                                        ' after saving, are closed with OK.
                                        If Not all.OfType(Of Button)().Any(Function(b) b.Text = "Save") Then dlg.DialogResult = DialogResult.OK : Exit Sub
                                        ' The last empty ComboBox takes the full path, so the file
                                        ' lands in dir whatever folder the dialog shows.
                                        all.Last(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = Path.Combine(dir, name)
                                        all.OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
                                    End Sub)
            Click("CommandSave")
            Return d.AllText
        End Using
    End Function

    ''' <summary>Save... to the given path; returns the file's lines.</summary>
    Private Function Save(name As String) As String()
        SaveAs(name)
        ' The file is read with a .csv extension whatever name was typed, so color.txt becomes
        ' color.csv and fma becomes fma.csv.
        Return IO.File.ReadAllLines(Path.ChangeExtension(Path.Combine(dir, name), "csv"))
    End Function

    ''' <summary>What the screen shows of the control's client area.</summary>
    Private Shared Function Snap(c As Control) As Bitmap
        Dim b As New Bitmap(c.ClientSize.Width, c.ClientSize.Height)
        Using g = Graphics.FromImage(b)
            ' CopyFromScreen reads the screen itself, so the result only matches the control while
            ' the form is shown on top and not covered.
            g.CopyFromScreen(c.PointToScreen(Drawing.Point.Empty), Drawing.Point.Empty, b.Size)
        End Using
        Return b
    End Function

    ''' <summary>How many pixels of the picture in the given columns and rows pass the test.</summary>
    Private Shared Function Count(b As Bitmap, test As Func(Of Color, Boolean), x0 As Integer, x1 As Integer, y0 As Integer, y1 As Integer) As Integer
        ' Both ranges are inclusive, covering columns x0 to x1 and rows y0 to y1.
        Return Enumerable.Range(x0, x1 - x0 + 1).Sum(Function(x) Enumerable.Range(y0, y1 - y0 + 1).Count(Function(y) test(b.GetPixel(x, y))))
    End Function

    <Fact>
    Public Sub MainOpensTheWindowAfterTheZeroCalPrompt()
        Dim seen As String = Nothing
        ' The timer polls every 100 ms because Main does not return until its window closes. It
        ' waits until the window is visible, enabled and tagged END.
        Dim closer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    Dim w = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Name = "FormMeasurement")
                                    If w Is Nothing OrElse Not (w.Visible AndAlso w.Enabled AndAlso CStr(w.Tag) = "END") Then Exit Sub
                                    closer.Stop()
                                    f = w
                                    ' The values are read before Close, because closing the window
                                    ' lets Main return.
                                    seen = String.Join("|", Ctl(Of Control)("cacontrolpanel").Visible, Fm("objCaControl").Visible,
                                                       Fm("xyControl1").Visible, Grid.ColumnCount, Grid.Rows.Count,
                                                       Ctl(Of Label)("_LabelDataVal_0").Text, Ctl(Of TextBox)("TextCountVal").Text,
                                                       Ctl(Of TextBox)("_TextRefData_0").Text)
                                    w.Close()
                                End Sub
        closer.Start()
        Using d As New Dialogs
            Mdl.GetMethod("Main", AnyMember).Invoke(Nothing, Nothing)
            ' The only dialog Main shows here is the zero-cal prompt.
            Assert.Contains("0-Cal", d.Texts.Single())
        End Using
        ' The expected values are: panels and chart visible, 13 columns, 600 rows, a blank current
        ' value (-----), count 0, and reference x 0.3127 taken from the probe's stored reference
        ' colour.
        Assert.Equal("True|True|True|13|600|-----|0|0.3127", seen)
        ca = DirectCast(Mdl.GetField("objCa").GetValue(Nothing), CA200SRVRLib.Ca)
        Assert.Equal(0, ca.RemoteMode)
    End Sub

    <Fact>
    Public Sub ZeroCalRunsTheInstrumentsZeroCalibration()
        Open()
        ' The first reading is the white line, so x = 95.05 / 303.95 = 0.3127.
        Click("CommandMeasure")
        Assert.Equal(0.3127F, ca.SingleProbe.sx, 4)
        Click("Command0Cal")
        ' After zero calibration the last reading is gone, and reading sx throws.
        Assert.Throws(Of Runtime.InteropServices.COMException)(Function() ca.SingleProbe.sx)
    End Sub

    <Fact>
    Public Sub SingleReadingsInColorFmaAndJeita()
        Open()
        Click("CommandMeasure")
        Assert.Equal({"1", "95.05", "100.00", "108.90", "0.3127", "0.3290", "100.0"}, Row(0).Take(7))
        Assert.Equal("0.3127", Ctl(Of Label)("_LabelDataVal_0").Text)
        ' Values are rounded to four places before comparing, and the chart keeps the first
        ' reading in slot 1.
        Assert.Equal(Tuple.Create(0.3127F, 0.329F, True), Tuple.Create(CSng(Math.Round(Point(1).Item1, 4)), CSng(Math.Round(Point(1).Item2, 4)), Point(1).Item3))
        Ctl(Of RadioButton)("OptionFMA").Checked = True
        ' FMA sets display mode 6 and five grid columns. Below, JEITA gives 8 and 65, and Color
        ' gives 0 and 13.
        Assert.Equal({6, 5}, {ca.DisplayMode, Grid.ColumnCount})
        Click("CommandMeasure")
        ' Each mode change starts the grid again, so the FMA reading lands in row 0 numbered 1. It
        ' is the red line, with FMA 2.1 and error code 0.
        Assert.Equal({"1", "2.1", "0"}, Row(0).Take(3))
        Ctl(Of RadioButton)("OptionJEITA").Checked = True
        Assert.Equal({8, 65}, {ca.DisplayMode, Grid.ColumnCount})
        Click("CommandMeasure")
        ' The green line's JEITA value, and the spectrum peaking at it at half the 59.94 Hz frame rate.
        Assert.Equal({"-39.20", "-39.20"}, {Row(0)(1), Row(0)(Grid.Columns("30Hz").Index)})
        Ctl(Of RadioButton)("OptionColor").Checked = True
        Assert.Equal({0, 13}, {ca.DisplayMode, Grid.ColumnCount})
    End Sub

    <Fact>
    Public Sub ContinuousReadingsInNormalModeAndStopPartWay()
        Open()
        Continuous("3", "0", fast:=False)
        Click("CommandMeasure")
        ' Three readings in normal mode with no interval give white, red and green, and row 3
        ' stays empty.
        Assert.Equal({"95.05", "41.24", "35.76", Nothing}, Enumerable.Range(0, 4).Select(Function(i) Row(i)(1)))
        Assert.True(Ctl(Of Button)("CommandMeasure").Enabled)
        Assert.False(Ctl(Of Button)("CommandStop").Enabled)
        Continuous("5", "1", fast:=True)
        Dim stopper As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler stopper.Tick, Sub()
                                     ' The timer clicks Stop once ListNo reaches 2, while the
                                     ' five-reading fast run is still going.
                                     If CInt(Fm("ListNo")) < 2 Then Exit Sub
                                     stopper.Stop()
                                     Click("CommandStop")
                                 End Sub
        Using d As New Dialogs
            stopper.Start()
            Click("CommandMeasure")
        End Using
        Dim taken = Enumerable.Range(0, 5).Count(Function(i) Row(i)(1) IsNot Nothing)
        ' Stop's timing is not exact, so any count from 1 to 4 is accepted as long as it is short
        ' of 5.
        Assert.InRange(taken, 1, 4)
        ' Each stored reading is at its row's point (row i at point i + 1).
        Assert.Equal(Enumerable.Range(0, taken).Select(Function(i) Row(i)(4)),
                     Enumerable.Range(1, taken).Select(Function(i) Point(i).Item1.ToString("0.0000")))
        Assert.True(Ctl(Of Button)("CommandMeasure").Enabled)
    End Sub

    <Fact>
    Public Sub FastRunReportsReadingsPerSecond()
        Open()
        Continuous("2", "1", fast:=True)
        Using d As New Dialogs
            Click("CommandMeasure")
            ' The first message announces the start, and the second reports the seconds taken and
            ' the readings per second.
            Assert.Contains("Measurement Start", d.Texts(0))
            Dim m = Regex.Match(d.Texts(1), "Finish! (\S+) \(Sec\.\)\s*(\S+)\( Times/Sec")
            ' Two readings were taken, so the rate should equal 2 / seconds to one decimal place.
            Assert.Equal(2 / Double.Parse(m.Groups(1).Value), Double.Parse(m.Groups(2).Value), 1)
        End Using
        Assert.Equal({"95.05", "41.24"}, {Row(0)(1), Row(1)(1)})
        ' Red's x is 41.24 / (41.24 + 21.26 + 1.93) = 0.6401.
        Assert.Equal({"0.3127", "0.6401"}, {Point(1).Item1.ToString("0.0000"), Point(2).Item1.ToString("0.0000")})
    End Sub

    <Fact>
    Public Sub RunThatFillsAll600RowsLeavesMeasureOffUntilDataClear()
        Open()
        Continuous("600", "0", fast:=True)
        Using d As New Dialogs
            Click("CommandMeasure")
        End Using
        ' Reading 600 is the blue line, since the four readings repeat.
        Assert.Equal({"600", "18.05"}, {Row(599)(0), Row(599)(1)})
        ' With all 600 rows filled, Measure stays off until Data Clear turns it back on.
        Assert.False(Ctl(Of Button)("CommandMeasure").Enabled)
        Click("CommandDataClear")
        Assert.True(Ctl(Of Button)("CommandMeasure").Enabled)
    End Sub

    <Fact>
    Public Sub SaveWritesTheColorCsvAndDataClearEmptiesGridAndDiagram()
        Open()
        Click("CommandMeasure")
        Click("CommandMeasure")
        Dim lines = Save("color.txt")
        Assert.Equal("COLOR", lines(0))
        Assert.Equal("No.,X,Y,Z,x,y,Lv,ud,vd,T,duv,Date,Time", lines(1))
        ' White gives T 06506 and duv +.003, while the red row below shows '-' for both.
        Assert.StartsWith("001,95.05,100.00,108.90,0.3127,0.3290,100.0,0.1978,0.4683,06506,+.003,", lines(2))
        Assert.StartsWith("002,41.24,21.26,1.93,0.6401,0.3300,21.26,0.4508,0.5229,-,-,", lines(3))
        ' With two readings, the file holds a title, a header and two rows.
        Assert.Equal(4, lines.Length)
        Click("CommandDataClear")
        Assert.Null(Row(0)(1))
        ' Data Clear empties the grid and resets the chart slot's x to 0.
        Assert.Equal(0.0F, Point(1).Item1)
    End Sub

    <Fact>
    Public Sub CsvLayoutOfFmaAndJeitaAndTheGermanDelimiter()
        Open()
        Ctl(Of RadioButton)("OptionFMA").Checked = True
        Click("CommandMeasure")
        Dim fma = Save("fma")
        Assert.Equal({"FMA", "No,FMA,ErrCode,Date,Time"}, fma.Take(2))
        ' The FMA reading is the white line, with FMA 3.2 and error code 0.
        Assert.StartsWith("001,3.2,0,", fma(2))
        Ctl(Of RadioButton)("OptionJEITA").Checked = True
        Click("CommandMeasure")
        Dim jeita = Save("jeita.csv")
        Assert.Equal("JEITA", jeita(0))
        ' JEITA rows have 65 fields: No., JEITA, 60 frequency columns from 6Hz to 65Hz, ErrCode,
        ' Date and Time.
        Dim head = jeita(1).Split(","c)
        Assert.Equal({"No.", "JEITA", "6Hz"}, head.Take(3))
        Assert.Equal({"65Hz", "ErrCode", "Date", "Time"}, head.Skip(61))
        ' The JEITA reading is the red line, so -41 is written as -41.00.
        Assert.Equal({"001", "-41.00"}, jeita(2).Split(","c).Take(2))
        Assert.Equal(65, jeita(2).Split(","c).Length)
        ' de-DE makes ';' the field separator and ',' the decimal mark. The third reading, green,
        ' gives x = 35.76 / 119.2 = 0.3000 and y = 0.6000.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Ctl(Of RadioButton)("OptionColor").Checked = True
        Click("CommandMeasure")
        Dim color = Save("color.csv")
        Assert.Equal("No.;X;Y;Z;x;y;Lv;ud;vd;T;duv;Date;Time", color(1))
        Assert.StartsWith("001;35,76;71,52;11,92;0,3000;0,6000;71,52;", color(2))
    End Sub

    <Fact>
    Public Sub SaveThatCannotWriteTheFileSaysSo()
        Open()
        Click("CommandMeasure")
        ' A folder stands where the CSV would go, so the file cannot be opened (even by root).
        Directory.CreateDirectory(Path.Combine(dir, "busy.csv"))
        ' SaveAs types busy.txt, and the write to busy.csv fails with a message naming
        ' Ca200Sample_Color.
        Assert.Contains("Error from Ca200Sample_Color", SaveAs("busy.txt"))
    End Sub

    <Fact>
    Public Sub WrongReferenceIsRefusedAndAGoodOneIsUsedForTheBars()
        Open()
        ' An x of 1.5 is outside (0, 1), so it is refused with a message and the box goes back to
        ' 0.3127.
        Assert.Contains("0. < x/y < 1.", Enter("_TextRefData_0", "1.5"))
        Assert.Equal("0.3127", Ctl(Of TextBox)("_TextRefData_0").Text)
        ' A valid Lv gives no message and is stored in the shared reference record.
        Assert.Equal("", Enter("_TextRefData_2", "50"))
        Assert.Equal(50.0F, Ref("sRefLv"))
    End Sub

    <Fact>
    Public Sub ReferenceChecks()
        Open()
        ' 0.3127 + 0.7 > 1, so a y of 0.7 is refused and 0.329 restored.
        Assert.Contains("x+y <= 1.", Enter("_TextRefData_1", "0.7"))
        Assert.Equal("0.329", Ctl(Of TextBox)("_TextRefData_1").Text)
        Assert.Contains("0. < x/y < 1.", Enter("_TextRefData_1", "0"))
        ' Lv must lie between 0.01 and 9999.9, and both refused values leave the stored 100 in
        ' place.
        Assert.Contains("0.01 <= Lv <= 9999.9", Enter("_TextRefData_2", "10000"))
        Assert.Contains("0.01 <= Lv <= 9999.9", Enter("_TextRefData_2", "0.009"))
        Assert.Equal(100.0F, Ref("sRefLv"))
        Assert.Equal("", Enter("_TextRefData_2", "0.01"))
        Assert.Equal(0.01F, Ref("sRefLv"))
        Assert.Equal("", Enter("_TextRefData_1", "0.3"))
        Assert.Equal(0.3F, Ref("sRefy"))
        ' An empty x is accepted without a message and shown as 0.0000.
        Assert.Equal("", Enter("_TextRefData_0", ""))
        Assert.Equal("0.0000", Ctl(Of TextBox)("_TextRefData_0").Text)
    End Sub

    <Fact>
    Public Sub CountIntervalAndDelayLimits()
        Open()
        ' A count over 600 is refused and replaced by 600, and an interval second of 60 is
        ' replaced by 0.
        Assert.Contains("Max 600 Data", Enter("TextCountVal", "700"))
        Assert.Equal("600", Ctl(Of TextBox)("TextCountVal").Text)
        Assert.Equal("", Enter("TextCountVal", "600"))
        Assert.Contains("Interval Minute 0-120", Enter("TextIntervalMin", "121"))
        Assert.Equal("", Enter("TextIntervalMin", "120"))
        Assert.Contains("Interval Second 0-59", Enter("TextIntervalSec", "60"))
        Assert.Equal("0", Ctl(Of TextBox)("TextIntervalSec").Text)
        Assert.Contains("StartDelay 0-120", Enter("TextStartDelayVal", "121"))
        ' A keystroke of 5 into 123 is marked handled, so the box does not take it.
        Dim key = New KeyPressEventArgs("5"c)
        Ctl(Of TextBox)("TextCountVal").Text = "123"
        Run("TextCountVal_KeyPress", Ctl(Of TextBox)("TextCountVal"), key)
        Assert.True(key.Handled)
    End Sub

    <Fact>
    Public Sub CurrentDataCycleGraphToggleAndGridSelection()
        Open()
        For i = 1 To 3
            Click("CommandMeasure")
        Next
        Dim labels As New List(Of String)
        ' Down cycles through six items of the current-data panel and comes back to x: on the
        ' sixth press.
        For i = 1 To 6
            Click("DownBtn")
            labels.Add(Ctl(Of Label)("_LabelData_0").Text)
        Next
        Assert.Equal({"T:", "ud:", "FMA:", "X:", "JEITA:", "x:"}, labels)
        ' Up steps back one item, to JEITA:.
        Click("UpBtn")
        Assert.Equal("JEITA:", Ctl(Of Label)("_LabelData_0").Text)
        ' GraphChangeDown hides the xy diagram, and GraphChangeUp shows it again.
        Click("GraphChangeDown")
        Assert.False(Fm("xyControl1").Visible)
        Click("GraphChangeUp")
        Assert.True(Fm("xyControl1").Visible)
        ' This builds a left-button event on cell (1, r), and mouse down then up selects grid row
        ' 1.
        Dim at = Function(r As Integer) New DataGridViewCellMouseEventArgs(1, r, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Run("grdDataList_CellMouseDown", Grid, at(1))
        Run("grdDataList_CellMouseUp", Grid, at(1))
        ' Selecting row 1 leaves only its point, slot 2, shown, and that point is the red reading
        ' with x 0.6401.
        Assert.Equal({False, True, False}, {Point(1).Item3, Point(2).Item3, Point(3).Item3})
        Assert.Equal(0.6401F, Point(2).Item1, 4)
    End Sub

    <Fact>
    Public Sub LineGraphAxesWithADecimalCommaAndASmallLv()
        ' Five readings of Lv 2.3: the Lv axis runs to 2.5 in steps of 0.25.
        File.WriteAllText(Path.Combine(dir, "readings.txt"), "1 2.3 1" & vbLf)
        ' The culture is set before Open so the form is built with a decimal comma.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Open()
        For i = 1 To 5
            Click("CommandMeasure")
        Next
        Click("GraphChangeDown")
        ' DoEvents lets the graph paint before the screen is read.
        Application.DoEvents()
        Dim graph = Snap(Ctl(Of Panel)("PicGraph"))
        ' The x curve (green) below the legend, and the Lv labels on the left with their decimals
        ' (a one-digit label ends before column 8, the grid starts at 15).
        Assert.True(Count(graph, Function(c) c.R < 90 AndAlso c.G > 200 AndAlso c.B < 90, 0, graph.Width - 1, 14, graph.Height - 1) > 50)
        Assert.True(Count(graph, Function(c) c.R < 90 AndAlso c.G < 90 AndAlso c.B < 90, 8, 13, 0, graph.Height - 1) > 20)
    End Sub

    <Fact>
    Public Sub DisplayModeChangedInTheCaDialogReachesTheForm()
        Open()
        Dim panel As Control = Fm("objCaControl")
        ' The dialog handler picks _OptionDisplayMode_6 and clicks Set, finding both controls
        ' inside the dialog rather than the form.
        Using d As New Dialogs(act:=Sub(dlg)
                                        Ctl(Of RadioButton)("_OptionDisplayMode_6", dlg).Checked = True
                                        Ctl(Of Button)("CommandSet", dlg).PerformClick()
                                    End Sub)
            Ctl(Of Button)("CommandCaSetting", panel).PerformClick()
        End Using
        ' Display mode 6 set in the dialog switches the form to FMA, just as choosing OptionFMA
        ' does.
        Assert.Equal(6, ca.DisplayMode)
        Assert.True(Ctl(Of RadioButton)("OptionFMA").Checked)
        Assert.Equal(5, Grid.ColumnCount)
    End Sub
End Class
