Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports Ca200Sample_Gamma
Imports Xunit

''' <summary>
''' One run of Main shared by the job tests (the diagram loads and redraws slowly under Mono):
''' the stand-in reads the sweeps written here, a timer hands the running FormGamma to the jobs
''' in turn, each keeping what its test checks, then disposes it (closing it would End the
''' process). An empty "COM1" file records what the generator is sent; VgMain's PgFile.txt is put
''' in Application.StartupPath (the runner's folder) and the folder left as it was.
''' </summary>
Public Class GammaRun
    Implements IDisposable

    Private Shared ReadOnly program As Type = Type.GetType("Ca200Sample_Gamma.Ca200Sample, Ca200SampleGamma", True)
    ''' <summary>Primaries X Y Z at full level and the gammas of red, green, blue and white.</summary>
    Private Shared ReadOnly prim As Double()() = {New Double() {41.24, 21.26, 1.93}, New Double() {35.76, 71.52, 11.92}, New Double() {18.05, 7.22, 95.05}, New Double() {95.05, 100, 108.9}}
    Private Shared ReadOnly gam As Double() = {1.8, 2.2, 2.6, 2.4}

    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "t002" & Guid.NewGuid().ToString("N"))
    Private pg As PgFileInRunner
    Public Failure As Exception
    ''' <summary>What each job left, by name; Sent(job) is what the generator had received after it.</summary>
    Public ReadOnly Seen As New Dictionary(Of String, Object)
    Public ReadOnly Sent As New Dictionary(Of String, String())
    Public ReadOnly Texts As New Dictionary(Of String, String)
    Public ReadOnly PatternColours As New List(Of Color)
    ''' <summary>The name the next save dialog is given; answered once, then Nothing.</summary>
    Private saveAs As String

    ''' <summary>The reading of colour c (0 R, 1 G, 2 B, 3 W) at a video level: X Y Z.</summary>
    Public Shared Function Reading(c As Integer, level As Integer) As Double()
        ' Each XYZ component is the primary at full level, scaled by (level/255) raised to that
        ' colour's gamma, plus a thousandth of white's component, then rounded to 4 places; e.g.
        ' Reading(3, 255) gives Y = 100 + 100/1000 = 100.1, the Lv the sweep test expects in the
        ' last grid row.
        Return Enumerable.Range(0, 3).Select(Function(i) Math.Round(prim(c)(i) * (level / 255) ^ gam(c) + prim(3)(i) / 1000, 4)).ToArray()
    End Function

    ''' <summary>The levels a sweep of the given steps takes per colour: 0, 256/steps, ... and 255.</summary>
    Public Shared Function Levels(steps As Integer) As Integer()
        ' Integer division sets the step: 16 steps give 0, 16, ..., 240 and then 255 (17 levels),
        ' and 32 steps give 0, 8, ..., 248, 255 (33 levels); with 256 steps the range already ends
        ' at 255, so none is added.
        Return Enumerable.Range(0, steps).Select(Function(j) (256 \ steps) * j).Concat(If(steps = 256, {}, {255})).ToArray()
    End Function

    ''' <summary>
    ''' Yields one "X Y Z" line per level for red, green, blue and white in turn, so 16 steps give 4
    ''' × 17 = 68 lines; invariant culture keeps a decimal point whatever the thread culture is.
    ''' </summary>
    Private Shared Function Sweep(steps As Integer) As IEnumerable(Of String)
        Return Enumerable.Range(0, 4).SelectMany(Function(c) Levels(steps).Select(
            Function(l) String.Join(" ", Reading(c, l).Select(Function(v) v.ToString(CultureInfo.InvariantCulture)))))
    End Function

    Private Shared Sub Invoke(f As FormGamma, handler As String, ParamArray args As Object())
        GetType(FormGamma).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Sub

    ''' <summary>Whether diagram point i of xyControl is shown, and its x.</summary>
    Private Shared Function Point(f As FormGamma, i As Integer) As Tuple(Of Boolean, Single)
        ' Point i of the diagram sits one place after grid row i-1, as the sweep test compares
        ' point 21 with row 20.
        Dim p = DirectCast(Member(f.xyControl1, "Data"), Array).GetValue(i)
        Return Tuple.Create(CBool(Member(p, "bVisibleFlag")), CSng(Member(p, "xx")))
    End Function

    Private Function Commands() As String()
        ' Read with ReadWrite sharing so the file can still be opened while another handle keeps
        ' writing to it; commands end with CR, and empty pieces are dropped.
        Using s As New FileStream(Path.Combine(Dir, "COM1"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite), r As New StreamReader(s)
            Return r.ReadToEnd().Split({vbCr}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Starts a sweep of the given steps with no wait between readings.</summary>
    Private Shared Sub Measure(f As FormGamma, steps As Integer)
        ' Picks the "Option16" or "Option32" button; the jobs read the grid straight after the
        ' click, so they rely on the sweep having run inside the click.
        Find(Of RadioButton)(f, "Option" & steps).Checked = True
        f.TextIntervalSec.Text = "0"
        f.CommandMeasure.PerformClick()
    End Sub

    Private Shared Function Grid(f As FormGamma) As String()()
        Dim g = Find(Of DataGridView)(f, "grdDataList")
        ' Snapshots the first 140 rows by 13 columns; an empty cell gives Nothing, which the stop
        ' test uses to count the filled rows.
        Return Enumerable.Range(0, 140).Select(Function(r) Enumerable.Range(0, 13).Select(Function(c) CStr(g.Item(c, r).Value)).ToArray()).ToArray()
    End Function

    Public Sub New()
        ' The working folder is switched so the relative r.txt and COM1 land in Dir; it is
        ' restored once Main has returned.
        Directory.CreateDirectory(Dir)
        Dim oldDir = Environment.CurrentDirectory
        Environment.CurrentDirectory = Dir
        pg = New PgFileInRunner
        ' One reading for "0 Cal", then the sweeps in the order the jobs take them (the pattern
        ' sweep stops after the first green reading).
        File.WriteAllLines("r.txt", {"1 1 1"}.Concat(Sweep(16)).Concat(Sweep(16).Take(18)).Concat(Sweep(32)))
        ' A full path is given because the working folder changes back afterwards.
        Environment.SetEnvironmentVariable("CA200_READINGS", Path.Combine(Dir, "r.txt"))
        File.WriteAllText("COM1", "")
        ' The key under which Sent and Texts are filed; messages shown before the first tick count
        ' as "Start", and the callback passed to Jobs moves it on.
        Dim job As String = "Start"
        ' Started only by the Stop job's message; every 20 ms it checks whether grid row index 9
        ' is filled, then clicks Stop, so the 32-step sweep ends after at least ten readings, the
        ' lower bound the stop test checks.
        Dim stopper As New Timer With {.Interval = 20}
        ' Polls every 100 ms until the form is visible, enabled and tagged "END", then runs all
        ' the jobs once on it.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.OfType(Of FormGamma)().FirstOrDefault(Function(x) x.Visible AndAlso x.Enabled AndAlso CStr(x.Tag) = "END")
                               If f Is Nothing Then Exit Sub
                               ' Stopped first so that no later tick can start the jobs a second
                               ' time while they run.
                               t.Stop()
                               AddHandler stopper.Tick, Sub()
                                                            If Grid(f)(9)(1) Is Nothing Then Exit Sub
                                                            stopper.Stop()
                                                            f.CommandStop.PerformClick()
                                                        End Sub
                               Try
                                   ' Each call files the whole command file under the job just
                                   ' finished, so Sent lists are cumulative and the tests skip the
                                   ' count of an earlier job's commands.
                                   Jobs(f, Sub(name)
                                               Sent(job) = Commands()
                                               job = name
                                           End Sub)
                               Catch ex As Exception
                                   Failure = ex
                               End Try
                               f.Dispose()
                           End Sub
        Dim dialogs As Dialogs = Nothing
        ' Runs for each dialog while Main is running; the lambda captures the variable dialogs,
        ' which is assigned only after it is built, before any dialog appears.
        Dim answer = Sub(g As Form)
                         ' A message box's text holds its button, message and caption.
                         Dim message = String.Join(" ", dialogs.Texts.Last().Replace("Ca200SampleGamma", "").Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Skip(1))
                         ' Save dialogs are not recorded; several messages in one job are joined
                         ' with " | ", as the sweep test expects.
                         If g.Text <> "Save As" Then Texts(job) = If(Texts.ContainsKey(job), Texts(job) & " | ", "") & message
                         Dim pattern = Application.OpenForms.OfType(Of FormWinPtn)().SingleOrDefault()
                         ' Taken at each message, so the pattern test gets one colour per message:
                         ' red, then green.
                         If job = "Pattern" AndAlso pattern IsNot Nothing Then PatternColours.Add(pattern.BackColor)
                         ' The pattern sweep is stopped at green, after its red and green have been seen.
                         If job = "Pattern" AndAlso message = "Green Measure!" Then Invoke(Application.OpenForms.OfType(Of FormGamma)().Single(), "CommandStop_Click", Nothing, EventArgs.Empty)
                         ' A Save As dialog during the Stop job does not arm the stopper; only its
                         ' message does.
                         If job = "Stop" AndAlso g.Text <> "Save As" Then stopper.Start()
                         If g.Text <> "Save As" Then g.DialogResult = DialogResult.OK : Exit Sub
                         ' Answered once: the dialog may still be up at the next tick.
                         If saveAs Is Nothing Then Exit Sub
                         Dim all = Descendants(g)
                         ' Only a plain ComboBox with empty text, not a subclass, is taken as the
                         ' file name box, and it gets the full path in Dir.
                         all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = Path.Combine(Dir, saveAs)
                         saveAs = Nothing
                         all.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                     End Sub
        dialogs = New Dialogs(DialogResult.OK, answer)
        Using dialogs
            t.Start()
            Try
                ' Main blocks here and runs the forms; the timers and dialog answers above do all
                ' the work until it returns or throws.
                program.GetMethod("Main").Invoke(Nothing, Nothing)
            Catch ex As Exception
                Failure = ex
            End Try
            t.Dispose()
            stopper.Dispose()
            ' Pattern windows still open are closed before the dialog watcher is disposed.
            For Each p In Application.OpenForms.OfType(Of FormWinPtn)().ToList()
                p.Close()
            Next
        End Using
        Environment.CurrentDirectory = oldDir
    End Sub

    ''' <summary>
    ''' Depth-first, each control listed before its own children.
    ''' </summary>
    Private Shared Function Descendants(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each k As Control In c.Controls
            list.Add(k)
            list.AddRange(Descendants(k))
        Next
        Return list
    End Function

    ''' <summary>The jobs in turn on the running form; next names the job that follows.</summary>
    Private Sub Jobs(f As FormGamma, [next] As Action(Of String))
        Seen("Start") = {Find(Of Control)(f, "ccpanel").Visible, Find(Of Control)(f, "vgpanel").Visible,
                      Find(Of ColorSpaceControl.ColorSpaceControlWrapper)(f, "cscpanel").xycontrolobj Is f.xyControl1,
                      Find(Of CaControl.CaControlWrapper)(f, "ccpanel").cacontrolobj Is f.objCaControl}
        Seen("Start ref") = f._LabelRefData_0.Text & " " & f._LabelRefData_1.Text & " " & f._LabelRefData_2.Text
        [next]("Zero cal")
        ' A reading is taken first so that the zero calibration has something to clear; reading Lv
        ' afterwards is expected to throw "No measurement data".
        Dim ca = DirectCast(Member(program, "objCa"), CA200SRVRLib.Ca)
        ca.Measure()
        f.Command0Cal.PerformClick()
        Try
            Seen("Zero cal") = ca.SingleProbe.Lv
        Catch ex As Exception
            Seen("Zero cal") = ex.Message
        End Try
        [next]("Interval")
        Dim results As New List(Of String)
        ' The test expects 600 and the empty text kept, while 601 is replaced by "0" with an
        ' "Interval Second 0-600" message.
        For Each entry In {"600", "", "601"}
            f.TextIntervalSec.Text = entry
            Invoke(f, "TextIntervalSec_Leave", f.TextIntervalSec, EventArgs.Empty)
            results.Add(f.TextIntervalSec.Text)
        Next
        Seen("Interval") = results.ToArray()
        [next]("Ca update")
        ca.SetLvxyCalData(3, 0.3F, 0.31F, 120)
        ' The event's delegate is read from the control and invoked directly with the control as
        ' sender, as the control would raise it after new calibration data.
        DirectCast(Member(f.objCaControl, "Update_RenamedEvent"), [Delegate]).DynamicInvoke(f.objCaControl, EventArgs.Empty)
        Seen("Ca update") = f._LabelRefData_0.Text & " " & f._LabelRefData_1.Text & " " & f._LabelRefData_2.Text
        [next]("Sweep")
        Measure(f, 16)
        Seen("Sweep grid") = Grid(f)
        Seen("Sweep points") = Enumerable.Range(0, 70).Select(Function(i) Point(f, i)).ToArray()
        ' Cloned so that later sweeps writing to the same arrays leave this snapshot unchanged.
        Seen("Sweep gamma") = {"sRedGamma", "sGreenGamma", "sBlueGamma", "sWhiteGamma"}.Select(Function(n) DirectCast(DirectCast(Member(f, n), Single()).Clone(), Single())).ToArray()
        Seen("Sweep graph") = DirectCast(Member(f, "Mydata"), Single(,)).Clone()
        Seen("Sweep state") = {Find(Of Control)(f, "picGraph").Visible, f.xyControl1.Visible, f.CommandMeasure.Enabled, f.CommandStop.Enabled}
        [next]("Save")
        ' Mono's dialog opens in the folder it last showed, which need not exist.
        f.cmdDiagSave.InitialDirectory = Dir
        ' The save test reads gamma.csv, so the file is written under the .csv name rather than
        ' the one typed.
        saveAs = "gamma.txt"
        f.CommandSave.PerformClick()
        [next]("Save locked")
        ' Another program holds the chosen file.
        Using lock As New FileStream(Path.Combine(Dir, "locked.csv"), FileMode.Create, FileAccess.ReadWrite, FileShare.None)
            saveAs = "locked.txt"
            f.CommandSave.PerformClick()
        End Using
        [next]("Views")
        Dim views As New List(Of String)
        ' Each Down press moves the label to the next value kind (T, ud, X, x in the test); one Up
        ' press then goes back a step.
        For i = 1 To 4
            Find(Of Button)(f, "DownBtn").PerformClick()
            views.Add(f._LabelData_0.Text & f._LabelDataVal_0.Text)
        Next
        Find(Of Button)(f, "UpBtn").PerformClick()
        views.Add(f._LabelData_0.Text)
        Seen("Views data") = views.ToArray()
        Find(Of Button)(f, "ChangeBtnUp").PerformClick()
        Seen("Views toggle") = {f.xyControl1.Visible, Find(Of Control)(f, "picGraph").Visible}
        ' Pressed on row 2 and released on row 4.
        Dim g = Find(Of DataGridView)(f, "grdDataList")
        For Each ev In {"Down", "Up"}
            ' Column 1 with rows 2 and 4 stands for a drag across three rows; the handlers are
            ' private, so they are called by name.
            Invoke(f, "grdDataList_CellMouse" & ev, g, New DataGridViewCellMouseEventArgs(1, If(ev = "Down", 2, 4), 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Next
        Seen("Views rows") = g.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) r.Index).OrderBy(Function(i) i).ToArray()
        Seen("Views points") = Enumerable.Range(2, 5).Select(Function(i) Point(f, i).Item1).ToArray()
        Find(Of Button)(f, "ChangeBtnDown").PerformClick()
        Seen("Views toggle back") = {f.xyControl1.Visible, Find(Of Control)(f, "picGraph").Visible}
        [next]("Pattern")
        f.cmdWin.PerformClick()
        Seen("Pattern open") = {Application.OpenForms.OfType(Of FormWinPtn)().Single().Visible, CBool(Member(program, "FormVisibleFlg"))}
        ' The readings file holds only red and the first green reading for this sweep, and the
        ' dialog callback stops it at green.
        Measure(f, 16)
        Application.OpenForms.OfType(Of FormWinPtn)().Single().Close()
        Seen("Pattern closed") = CBool(Member(program, "FormVisibleFlg"))
        [next]("Stop")
        ' Stopped part way by the stopper timer.
        Measure(f, 32)
        Seen("Stop grid") = Grid(f)
        Seen("Stop state") = {f.CommandMeasure.Enabled, f.CommandStop.Enabled, f.cmdWin.Enabled}
        [next]("Close")
        ' Closed before Main has marked it "END" (during setup): hidden, the program goes on.
        f.Tag = ""
        f.Close()
        Seen("Close") = {f.Visible, f.IsDisposed}
        [next]("End")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The PgFile placement is undone before the folder, with everything the run wrote in it,
        ' is deleted.
        pg.Dispose()
        Directory.Delete(Dir, True)
    End Sub
End Class

''' <summary>
''' One GammaRun is shared by every test in this class, so Main runs once and each test only checks
''' what it kept.
''' </summary>
Public Class GammaTests
    Implements IClassFixture(Of GammaRun)

    Private ReadOnly run As GammaRun

    Public Sub New(run As GammaRun)
        Me.run = run
        ' A failure in Main or in a job fails every test here with that exception as the inner
        ' cause.
        If run.Failure IsNot Nothing Then Throw New Exception(run.Failure.Message, run.Failure)
    End Sub

    Private Function Levels(job As String) As String()
        ' Video level commands only, out of the cumulative list recorded up to the end of that
        ' job.
        Return run.Sent(job).Where(Function(s) s.StartsWith("GVIDEOLEVEL")).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsThePanelsAndTheDiagram()
        Assert.Equal({True, True, True, True}, run.Seen("Start"))
        Assert.Equal("0.3127 0.329 100", run.Seen("Start ref"))
        Assert.Equal("0-Cal", run.Texts("Start"))
        Assert.Equal({"PATTERN,1,50,50,20,20", "GVIDEOLEVEL,255,255,255", "GRAPHIC", "RED,ON", "GREEN,ON", "BLUE,ON"}, run.Sent("Start").Skip(18))
    End Sub

    <Fact>
    Public Sub ZeroCalClearsTheProbesReading()
        Assert.Contains("No measurement data", CStr(run.Seen("Zero cal")))
        Assert.False(run.Texts.ContainsKey("Zero cal"))
    End Sub

    <Fact>
    Public Sub SweepOf16StepsFillsGridDiagramAndGammaCurves()
        Assert.Equal("Red Measure! | Green Measure! | Blue Measure! | White Measure!", run.Texts("Sweep"))
        ' White is set once more before its sweep.
        Dim expected = {"{0},0,0", "0,{0},0", "0,0,{0}", "255,255,255", "{0},{0},{0}"}.SelectMany(Function(p) If(p.StartsWith("2"), {"GVIDEOLEVEL," & p}, GammaRun.Levels(16).Select(Function(l) "GVIDEOLEVEL," & String.Format(p, l))))
        ' The commands sent before the sweep, and one more after them, are skipped.
        Assert.Equal(expected, Levels("Sweep").Skip(Levels("Ca update").Length + 1))
        Dim grid = DirectCast(run.Seen("Sweep grid"), String()())
        Assert.Equal({"2", GammaRun.Reading(0, 16)(0).ToString("0.00")}, grid(1).Take(2))
        Assert.Equal("100.1", grid(67)(6))
        Assert.Null(grid(68)(1))
        Dim points = DirectCast(run.Seen("Sweep points"), Tuple(Of Boolean, Single)())
        ' The diagram's x for point 21 matches column 4 of grid row 20 to 3 places.
        Assert.Equal(CSng(grid(20)(4)), points(21).Item2, 3)
        Assert.Equal(Enumerable.Range(0, 70).Select(Function(i) i >= 1 AndAlso i <= 68), points.Select(Function(p) p.Item1))
        ' Red keeps X, green Y, blue Z and white Y, each over its reading at 255; the graph plots them.
        Dim gamma = DirectCast(run.Seen("Sweep gamma"), Single()())
        Dim graph = DirectCast(run.Seen("Sweep graph"), Single(,))
        For c = 0 To 3
            ' Index into X Y Z: 0 for red, 1 for green, 2 for blue and 1 again for white.
            Dim k = If(c = 3, 1, c)
            For j = 0 To 16
                Assert.Equal(GammaRun.Reading(c, GammaRun.Levels(16)(j))(k) / GammaRun.Reading(c, 255)(k), gamma(c)(j), 4)
                ' The graph array is indexed from 1 on both axes, so level j and colour c sit at
                ' (j + 1, c + 1).
                Assert.Equal(gamma(c)(j), graph(j + 1, c + 1))
            Next
        Next
        Assert.Equal({True, False, True, False}, run.Seen("Sweep state"))
    End Sub

    <Fact>
    Public Sub StopEndsA32StepSweepPartWay()
        Dim grid = DirectCast(run.Seen("Stop grid"), String()())
        ' Filled rows are counted up to the first empty second cell.
        Dim rows = grid.TakeWhile(Function(r) r(1) IsNot Nothing).Count()
        Assert.InRange(rows, 10, 32)
        Assert.Equal("Red Measure!", run.Texts("Stop"))
        ' Red is the only colour reached before Stop, so the level commands are the first rows of
        ' the 32-step red levels.
        Assert.Equal(GammaRun.Levels(32).Take(rows).Select(Function(l) "GVIDEOLEVEL," & l & ",0,0"), Levels("Stop").Skip(Levels("Pattern").Length + 1))
        Assert.Equal({True, False, True}, run.Seen("Stop state"))
    End Sub

    <Fact>
    Public Sub PatternWindowIsColouredInsteadOfTheGenerator()
        Assert.Equal({True, True}, run.Seen("Pattern open"))
        Assert.Equal({Color.FromArgb(255, 0, 0), Color.FromArgb(0, 255, 0)}, run.PatternColours)
        ' Equal counts mean the pattern sweep sent no video level to the generator.
        Assert.Equal(Levels("Views").Length, Levels("Pattern").Length)
        Assert.False(CBool(run.Seen("Pattern closed")))
    End Sub

    <Fact>
    Public Sub SaveWritesTheReadingsAndTheGammaTable()
        Dim lines = File.ReadAllLines(Path.Combine(run.Dir, "gamma.csv"))
        Dim grid = DirectCast(run.Seen("Sweep grid"), String()())
        ' Title, header, 68 readings, the gamma header and 17 gamma rows, 88 lines in all.
        Assert.Equal(1 + 1 + 68 + 1 + 17, lines.Length)
        Assert.Equal({"Gamma", "No.,X,Y,Z,x,y,Lv,ud,vd,T,duv,Date,Time"}, lines.Take(2))
        For r = 0 To 67
            ' Rows are numbered from 001 with three digits, followed by the grid's cells after its
            ' own number column.
            Assert.Equal((r + 1).ToString("000") & "," & String.Join(",", grid(r).Skip(1)), lines(2 + r))
        Next
        Assert.Equal("No.,Red,Green,Blue,White", lines(70))
        Dim gamma = DirectCast(run.Seen("Sweep gamma"), Single()())
        Assert.Equal("008," & String.Join(",", gamma.Select(Function(g) g(8).ToString())), lines(79))
        ' At level 255 each colour's reading is divided by itself, so every gamma is 1.
        Assert.Equal("016,1,1,1,1", lines(87))
    End Sub

    <Fact>
    Public Sub ALockedFileIsReported()
        Assert.Contains("Error from Ca200Sample_Gamma", run.Texts("Save locked"))
    End Sub

    <Fact>
    Public Sub ViewsCycleToggleAndMarkTheSelectedRows()
        ' After four Down presses the label is back at X, and one Up press then shows x; the last
        ' entry keeps only the label.
        Assert.Equal({"T:06506", "ud:0.1978", "X:95.15", "x:0.3127", "X:"}, run.Seen("Views data"))
        Assert.Equal({True, False}, run.Seen("Views toggle"))
        Assert.Equal({2, 3, 4}, run.Seen("Views rows"))
        ' Rows 2 to 4 are points 3 to 5 on the diagram; only they stay shown.
        Assert.Equal({False, True, True, True, False}, run.Seen("Views points"))
        Assert.Equal({False, True}, run.Seen("Views toggle back"))
    End Sub

    <Fact>
    Public Sub IntervalOutside0To600IsRefused()
        Assert.Equal({"600", "", "0"}, run.Seen("Interval"))
        Assert.Equal("Interval Second 0-600", run.Texts("Interval"))
    End Sub

    <Fact>
    Public Sub CaSettingsUpdateReachesTheForm()
        Assert.Equal("0.3 0.31 120", run.Seen("Ca update"))
    End Sub

    <Fact>
    Public Sub ClosingBeforeSetupHidesTheFormAndTheProgramGoesOn()
        Assert.Equal({False, False}, run.Seen("Close"))
    End Sub
End Class

''' <summary>
''' These build a FormGamma without running Main and call its private handlers directly.
''' </summary>
Public Class GammaRuleTests
    <Fact>
    Public Sub IntervalKeysTakeOnlyUpToThreeDigits()
        Using f As New FormGamma
            ' Returns whether the key press was handled, which means the key was refused.
            Dim press = Function(text As String, key As Char)
                            f.TextIntervalSec.Text = text
                            Dim e As New KeyPressEventArgs(key)
                            GetType(FormGamma).GetMethod("TextIntervalSec_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.TextIntervalSec, e})
                            Return e.Handled
                        End Function
            ' A third digit is taken, a fourth is refused, backspace passes even at three digits,
            ' and a letter is refused.
            Assert.False(press("12", "3"c))
            Assert.True(press("123", "4"c))
            Assert.False(press("123", ChrW(8)))
            Assert.True(press("1", "a"c))
        End Using
    End Sub

    <Fact>
    Public Sub CsvDelimiterIsSemicolonWhereTheDecimalSeparatorIsAComma()
        ' The thread culture is changed in the test, so it is put back in Finally even when an
        ' assertion fails.
        Dim kept = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Using f As New FormGamma
                Dim delimiter = Function(culture As String)
                                    Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(culture)
                                    Return GetType(FormGamma).GetMethod("getCsvDelimiter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
                                End Function
                Assert.Equal(";", delimiter("de-DE"))
                Assert.Equal(",", delimiter("en-US"))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = kept
        End Try
    End Sub
End Class
