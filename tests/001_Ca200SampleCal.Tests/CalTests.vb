Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The program as its Main starts it: Main runs with the instrument stand-in reading a file the
''' test writes, and a timer hands the running FormCaCal to the job, then closes it. The CS-1000
''' test runs the stand-in program under socat on COM1 in the working directory, as the README does.
''' </summary>
Public Class CalTests
    Implements IDisposable

    ''' <summary>
    ''' Both types are looked up by name with throwOnError True. A renamed type therefore fails as
    ''' soon as the class is first used, instead of surfacing later as Nothing.
    ''' </summary>
    Private Shared ReadOnly Program As Type = Type.GetType("Ca200Sample_Cal.Ca200Sample, Ca200SampleCal", True)
    Private Shared ReadOnly FormType As Type = Type.GetType("Ca200Sample_Cal.FormCaCal, Ca200SampleCal", True)
    ' X Y Z lines: white D65 at 100 cd/m2, red, green, blue.
    Private Const White As String = "95.05 100 108.9" & vbLf, Red As String = "41.24 21.26 1.93" & vbLf
    ''' <summary>
    ''' The CS1000 program takes one line per MES and wraps, so these four lines are handed out as
    ''' red, green, blue, then white. That order matches the prompts Cs1000MsrFillsTheFourColours
    ''' expects. For red: x = 41.24 / (41.24 + 21.26 + 1.93) = 41.24 / 64.43 = 0.64007, shown as
    ''' 0.6401, and y = 21.26 / 64.43 = 0.32997, shown as 0.3300.
    ''' </summary>
    Private Const RGBW As String = Red & "35.76 71.52 11.92" & vbLf & "18.05 7.22 95.05" & vbLf & White
    ''' <summary>
    ''' xUnit builds a new instance for each test, and the GUID gives each instance its own folder.
    ''' Because of that, r.txt, cs.txt, the COM1 link and mem.dat never collide between tests.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "t001" & Guid.NewGuid().ToString("N"))
    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Private socat As Process

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' Relative names in the tests resolve here: "r.txt", "cs.txt", "mem.dat", and "COM1",
        ' which the SerialPort class opens as a file in the working directory.
        Environment.CurrentDirectory = dir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' socat is killed and waited for before the folder is deleted, because its COM1 link lives
        ' in that folder.
        If socat IsNot Nothing Then socat.Kill() : socat.WaitForExit()
        Environment.CurrentDirectory = oldDir
        ' The working directory is restored first, since the recursive delete would otherwise
        ' remove the current directory.
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Runs Main on the readings; once the form is up and enabled, job gets it, then it is closed.
    ''' Dialogs are answered OK (or handed to act). Returns their texts.
    ''' </summary>
    Private Function Run(readings As String, job As Action(Of Form), Optional act As Action(Of Form) = Nothing) As List(Of String)
        ' The file is written relative to the working directory, so the full path on the next line
        ' names the same file.
        File.WriteAllText("r.txt", readings)
        ' The variable is set for the whole process before RunMain, so it is already in place when
        ' Main starts.
        Environment.SetEnvironmentVariable("CA200_READINGS", Path.Combine(dir, "r.txt"))
        ' Shared fields keep their values between tests in one process, so a reading held by an
        ' earlier test would otherwise carry over.
        Program.GetField("HasMsrData").SetValue(Nothing, False) ' as in a new process
        Return RunMain(Program, "FormCaCal", job, act:=act)
    End Function

    Private Shared Function Memory() As Object
        ' objMemory is read afresh on each call rather than cached, so each assertion sees the
        ' object that Main holds at that moment.
        Return Member(Program, "objMemory")
    End Function

    Private Shared Sub Click(f As Form, name As String)
        Find(Of Button)(f, name).PerformClick()
    End Sub

    Private Shared Function Row(f As Form, ch As Integer) As String
        Dim g = Find(Of DataGridView)(f, "grdDataList")
        ' The first eight cells of row ch are joined with "|". An empty cell adds nothing between
        ' its bars, which gives the "||" seen in the expected rows.
        Return String.Join("|", Enumerable.Range(0, 8).Select(Function(c) CStr(g.Item(c, ch).Value)))
    End Function

    ''' <summary>
    ''' Presses and releases the mouse on the row of channel ch, as a click in the grid does, or
    ''' releases it out of the grid.
    ''' </summary>
    Private Shared Sub Pick(f As Form, ch As Integer, Optional dragOut As Boolean = False)
        Dim g = Find(Of DataGridView)(f, "grdDataList")
        ' The event args name column 1, row ch and a point inside the cell. The same args serve
        ' both the press and the matching release.
        Dim e As New DataGridViewCellMouseEventArgs(1, ch, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' These handlers are protected, so reflection calls them; doing so skips the need for a
        ' real mouse and a shown window.
        GetType(DataGridView).GetMethod("OnCellMouseDown", AnyMember).Invoke(g, {e})
        If dragOut Then
            ' Releasing at (-20, -20) lies outside every cell, so only the grid-level mouse-up
            ' runs and no cell mouse-up follows the press.
            GetType(DataGridView).GetMethod("OnMouseUp", AnyMember).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, -20, -20, 0)})
        Else
            GetType(DataGridView).GetMethod("OnCellMouseUp", AnyMember).Invoke(g, {e})
        End If
    End Sub

    ''' <summary>Types x, y and Lv into the boxes, then moves on with the down arrow, which keeps them.</summary>
    Private Shared Sub TypeRef(f As Form, x As String, y As String, lv As String)
        Find(Of TextBox)(f, "TextCurrentx").Text = x
        Find(Of TextBox)(f, "TextCurrenty").Text = y
        Find(Of TextBox)(f, "TextCurrentLv").Text = lv
        ' The down arrow is what commits the typed text. Each call therefore also moves the boxes
        ' on to the next colour.
        Click(f, "DownBtn")
    End Sub

    ''' <summary>The first line of a message box's text, without its buttons and title.</summary>
    Private Shared Function Msg(t As String) As String
        ' The regex strips any run of leading "OK " or "Cancel " words, then the text is cut at
        ' the first LF or title. For example, "OK RedMeasure   Ca200SampleCal" gives "RedMeasure".
        Return System.Text.RegularExpressions.Regex.Replace(t, "^(OK |Cancel )+", "").Split({vbLf, "   Ca200SampleCal"}, StringSplitOptions.None)(0)
    End Function

    Private Shared Function Boxes(f As Form) As String
        ' The result reads "caption: x y Lv", for example "Red Data: 0.6400 0.3300 21.26".
        Return Find(Of GroupBox)(f, "FrameCurrentCSData").Text & ": " & String.Join(" ", {"TextCurrentx", "TextCurrenty", "TextCurrentLv"}.Select(Function(n) Find(Of TextBox)(f, n).Text))
    End Function

    <Fact>
    Public Sub StartShowsTheChannelGridAndTheCaPanel()
        Dim texts = Run(White,
            Sub(f)
                ' Rows run from channel 0 to 99, which is why the test can read Row(f, 99).
                Assert.Equal(100, Find(Of DataGridView)(f, "grdDataList").Rows.Count)
                Assert.Equal("99||0|0|Jalnevo 65K|0.3127|0.3290|100.0", Row(f, 99))
                Assert.True(Find(Of DataGridView)(f, "grdDataList").Rows(1).Selected)
                Assert.Equal(1, Memory().ChannelNO)
                Assert.Equal("<CH 1>", Find(Of TextBox)(f, "TextID").Text)
                Assert.Equal("5012345", Find(Of Label)(f, "LabelSNO").Text)
                Assert.Same(Member(Program, "objCa"), Member(f, "_objCaControl").Ca)
            End Sub)
        ' Single means the start-up produces exactly one dialog.
        Assert.Contains("0-Cal", texts.Single())
    End Sub

    <Fact>
    Public Sub ZeroCalMarksThatNoReadingIsHeld()
        Dim texts = Run(White,
            Sub(f)
                Click(f, "Command1")
                Assert.True(CBool(Member(Program, "HasMsrData")))
                Click(f, "Command0Cal")
                Assert.False(CBool(Member(Program, "HasMsrData")))
            End Sub)
        ' The count stays 1, so neither the measurement nor the 0-Cal press opens a dialog of its
        ' own.
        Assert.Equal(1, texts.Count)
    End Sub

    <Fact>
    Public Sub MsrShowsTheReadingAndAFailedOneSaysSo()
        Dim texts = Run(Red,
            Sub(f)
                Click(f, "Command1")
                ' These values are the red line traced at the top of the class: 0.6401, 0.3300 and
                ' Lv 21.26.
                Assert.Equal({"0.6401", "0.3300", "21.26"}, {"LabelCurrentx", "LabelCurrenty", "LabelCurrentLv"}.Select(Function(n) Find(Of Label)(f, n).Text))
                Click(f, "Command0Cal")
                DirectCast(Member(Member(Program, "objCa"), "m_Readings"), IList).Clear() ' the probe stops answering
                Click(f, "Command1")
                Assert.False(CBool(Member(Program, "HasMsrData")))
            End Sub)
        ' Only the failed measurement adds a dialog after the start, so it is the last one.
        Assert.Contains("Error from", texts.Last())
    End Sub

    <Fact>
    Public Sub ChoosingARowMovesTheChannelAndTheIdBox()
        Dim texts = Run(White,
            Sub(f)
                ' Row 7 adds no dialog; texts(1) comes from the channel 0 pick and texts(2) from
                ' the channel 3 pick that follows.
                Pick(f, 7)
                Assert.Equal(7, Memory().ChannelNO)
                Assert.Equal("<CH 7>", Find(Of TextBox)(f, "TextID").Text)
                Assert.True(Find(Of DataGridView)(f, "grdDataList").Rows(7).Selected)
                Pick(f, 0)
                Assert.Equal(0, Memory().ChannelNO)
                Assert.True(Find(Of RadioButton)(f, "OptionRefData").Checked)
                Pick(f, 3)
                Assert.True(Find(Of RadioButton)(f, "OptionRefCal").Checked)
                ' The channel still follows the press even when the release lands outside the
                ' grid.
                Pick(f, 6, dragOut:=True)
                Assert.Equal(6, Memory().ChannelNO)
                Assert.Equal("<CH 6>", Find(Of TextBox)(f, "TextID").Text)
            End Sub)
        Assert.Contains("[White Data Set] mode", texts(1))
        Assert.Contains("[White Cal] mode", texts(2))
    End Sub

    <Fact>
    Public Sub TypedReferencesAreKeptPerColourAndLettersAndBareSeparatorsRefused()
        Run(White,
            Sub(f)
                ' The boxes start on White, so this first press moves them to Red before any
                ' typing.
                Click(f, "DownBtn")
                TypeRef(f, "0.64", "0.33", "21.26")
                TypeRef(f, "0.3", "0.6", "71.52")
                TypeRef(f, "0.15", "0.06", "7.22")
                TypeRef(f, "0.3127", "0.329", "100")
                ' After four commits the boxes are back on Red, so moving down from White wraps to
                ' Red. x and y are shown with four decimals, while Lv keeps what was typed.
                Assert.Equal("Red Data: 0.6400 0.3300 21.26", Boxes(f))
                Click(f, "UpBtn")
                ' Two steps up go from Red to White and then to Blue.
                Click(f, "UpBtn")
                Assert.Equal("Blue Data: 0.1500 0.0600 7.22", Boxes(f))
                TypeRef(f, ".", "0.0.6", "7.22") ' separators the keys let through keep the values
                ' The TypeRef above ended on White, so one step up returns to Blue and shows the
                ' values it kept.
                Click(f, "UpBtn")
                Assert.Equal("Blue Data: 0.1500 0.0600 7.22", Boxes(f))
                Dim box = Find(Of TextBox)(f, "TextCurrentx")
                Dim press = Function(c As Char)
                                Dim e As New KeyPressEventArgs(c)
                                GetType(Control).GetMethod("OnKeyPress", AnyMember).Invoke(box, {e})
                                Return e.Handled
                            End Function
                ' Handled True means the key is refused. Letters are always refused, and a digit
                ' is refused once the box holds a full "0.1500".
                Assert.True(press("a"c))
                Assert.True(press("5"c)) ' "0.1500" is full
                box.Text = "0.1"
                Assert.False(press("5"c))
            End Sub)
    End Sub

    <Fact>
    Public Sub Cs1000MsrFillsTheFourColours()
        File.WriteAllText("cs.txt", RGBW)
        ' The readings variable goes only into socat's environment, which the mono child it runs
        ' inherits. The test process's own CA200 file stays separate.
        Dim psi As New ProcessStartInfo("socat", "pty,link=COM1,raw,echo=0 ""EXEC:mono " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CS1000.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = dir}
        psi.EnvironmentVariables("CS1000_READINGS") = Path.Combine(dir, "cs.txt")
        socat = Process.Start(psi)
        Dim sw = Stopwatch.StartNew()
        ' The loop waits up to 5 seconds for socat to create the COM1 link. If the link never
        ' appears, the test goes on anyway and fails on the device check.
        While Not File.Exists("COM1") AndAlso sw.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(50)
        End While
        Dim texts = Run(White,
            Sub(f)
                Find(Of CheckBox)(f, "CheckCS1000Cal").CheckState = CheckState.Checked
                Click(f, "CommandCsMeasure")
                ' For white, 95.05 / 303.95 = 0.31271 and 100 / 303.95 = 0.32900. The device sends
                ' "0.3127" and "0.3290", but the box shows 0.329. The boxes end on White, the last
                ' colour measured.
                Assert.Equal("White Data: 0.3127 0.329 100", Boxes(f))
                Click(f, "DownBtn")
                Assert.Equal("Red Data: 0.6401 0.3300 21.26", Boxes(f))
                Click(f, "DownBtn")
                ' For green, 35.76 / 119.2 = 0.3000 and 71.52 / 119.2 = 0.6000.
                Assert.Equal("Green Data: 0.3000 0.6000 71.52", Boxes(f))
            End Sub)
        ' After the start dialog comes one prompt per colour, in the same order as the lines of
        ' cs.txt.
        Assert.Equal({"RedMeasure", "GreenMeasure", "BlueMeasure", "WhiteMeasure"}, texts.Skip(1).Select(AddressOf Msg))
    End Sub

    <Fact>
    Public Sub WithoutTheDeviceCs1000UseIsTurnedOff()
        ' Without socat there is no COM1 file in the folder, so opening the port fails.
        Dim texts = Run(White,
            Sub(f)
                Find(Of CheckBox)(f, "CheckCS1000Cal").CheckState = CheckState.Checked
                Click(f, "CommandCsMeasure")
                Assert.False(Find(Of CheckBox)(f, "CheckCS1000Cal").Checked)
                Assert.False(Find(Of Button)(f, "CommandCsMeasure").Enabled)
            End Sub)
        Assert.Contains("cannot use CS1000!", texts(1))
    End Sub

    <Fact>
    Public Sub UserCalAndWhiteCalSetTheChannelAndAnInvalidWhiteDoesNothing()
        Dim texts = Run(RGBW,
            Sub(f)
                Click(f, "DownBtn")
                TypeRef(f, "0.64", "0.33", "21")
                TypeRef(f, "0.3", "0.6", "72")
                TypeRef(f, "0.15", "0.06", "7")
                TypeRef(f, "0.31", "0.32", "99")
                ' One user-matrix Cal produces five dialogs: a dummy measurement, then one per
                ' colour. Row 1 records the white reference 0.31, 0.32, 99.
                Click(f, "CommandCal")
                Assert.Equal("1||5012345|5012345|User Matrix|0.3100|0.3200|99.0", Row(f, 1))
                Pick(f, 2)
                Find(Of RadioButton)(f, "OptionRefCal").Checked = True
                TypeRef(f, "0.30", "0.31", "120")
                Click(f, "CommandCal")
                Assert.Equal("2||5012345|5012345|User White|0.3000|0.3100|120.0", Row(f, 2))
                Click(f, "UpBtn")
                ' Here 0.70 + 0.40 = 1.10, which breaks the x + y < 1 limit. Cal then leaves row 2
                ' as it was and adds no dialog, so the list ends with the white Cal's single
                ' "Measure White".
                TypeRef(f, "0.70", "0.40", "120")
                Click(f, "CommandCal")
                Assert.Equal("2||5012345|5012345|User White|0.3000|0.3100|120.0", Row(f, 2))
            End Sub)
        Assert.Equal({"0-Cal", "Dummy Measurement", "Red Measure", "Measure Green", "Measure Blue", "Measure White", "Measure White"}, texts.Select(AddressOf Msg))
    End Sub

    <Fact>
    Public Sub WhiteSetWhiteDataSetAndIdSetSetTheChannel()
        Run(Red,
            Sub(f)
                Pick(f, 3)
                Find(Of RadioButton)(f, "OptionRefSet").Checked = True
                Click(f, "CommandCal")
                ' White Set takes the instrument's own reading, the red line, rather than the
                ' typed boxes. It fills the fourth column but leaves the third at 0.
                Assert.Equal("3||0|5012345|Jalnevo 65K|0.6401|0.3300|21.26", Row(f, 3))
                Pick(f, 0)
                TypeRef(f, "0.31", "0.32", "150")
                Click(f, "CommandCal")
                Assert.Equal("0||0|5012345|Jalnevo 65K|0.3100|0.3200|150.0", Row(f, 0))
                Pick(f, 4)
                Find(Of RadioButton)(f, "OptionID").Checked = True
                Dim id = Find(Of TextBox)(f, "TextID")
                id.Text = "PANEL A"
                ' Leaving the box is what commits the ID, so it is raised before Cal runs.
                GetType(Control).GetMethod("OnLeave", AnyMember).Invoke(id, {EventArgs.Empty})
                Click(f, "CommandCal")
                Assert.Equal("PANEL A", Row(f, 4).Split("|"c)(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub LoadBringsBackTheSavedMemoryAndAFailedSaveSaysSo()
        Dim file = Path.Combine(dir, "mem.dat")
        Dim form As Form = Nothing
        Dim texts = Run(White,
            Sub(f)
                ' The form is kept so the dialog handler below can tell which FileDialog owns the
                ' window it is given.
                form = f
                For Each name In {"cmdDiagSave", "cmdDiagOpen"} ' the folder the user goes to
                    DirectCast(FormType.GetProperty(name).GetValue(f), FileDialog).InitialDirectory = dir
                Next
                Memory().SetChannelID("SAVED")
                Click(f, "CommandSave")
                Assert.Equal("SAVED", Row(f, 1).Split("|"c)(1))
                Memory().SetChannelID("LATER")
                Click(f, "CommandLoad")
                Assert.Equal("SAVED", Memory().ChannelID)
                Assert.Equal("SAVED", Row(f, 1).Split("|"c)(1))
                ' The flag is set while mem.dat already exists from the first save, so the later
                ' save fails on writing.
                Process.Start("chattr", "+i " & file).WaitForExit() ' not writable, even by root
                DirectCast(FormType.GetProperty("cmdDiagSave").GetValue(f), SaveFileDialog).OverwritePrompt = False ' as answered Yes
                Try
                    Click(f, "CommandSave")
                Finally
                    ' Finally clears the flag even when an assertion fails; otherwise Dispose
                    ' could not delete the folder.
                    Process.Start("chattr", "-i " & file).WaitForExit()
                End Try
            End Sub,
            Sub(d)
                ' Mono's file dialog: the name typed into its box, then its Save/Open button.
                Dim field = Function(n As String) GetType(FileDialog).GetField(n, AnyMember)
                ' The dialog is matched through Mono's internal "form" field of each FileDialog.
                ' Any window that is not one of the two dialogs gets OK.
                Dim fd = If(form Is Nothing, Nothing, {"cmdDiagSave", "cmdDiagOpen"}.Select(Function(n) FormType.GetProperty(n).GetValue(form)).FirstOrDefault(Function(x) field("form").GetValue(x) Is d))
                If fd Is Nothing Then d.DialogResult = DialogResult.OK : Exit Sub
                DirectCast(field("fileNameComboBox").GetValue(fd), ComboBox).Text = "mem.dat"
                DirectCast(field("openSaveButton").GetValue(fd), Button).PerformClick()
            End Sub)
        Assert.True(IO.File.Exists(file))
        ' The failed save is the last dialog shown.
        Assert.Contains("Cannot write", texts.Last())
    End Sub

    <Fact>
    Public Sub ClosingSetsRemoteModeOff()
        ' Remote mode is on while the form runs and reads 0 once Run has closed it.
        Run(White, Sub(f) Assert.NotEqual(0, Member(Program, "objCa").RemoteMode))
        Assert.Equal(0, Member(Program, "objCa").RemoteMode)
    End Sub

    <Fact>
    Public Sub ANewStandardFromTheCaPanelReloadsTheGrid()
        Run(White,
            Sub(f)
                Click(f, "CommandCaSetting")
                ' Choosing 9300K in the CA panel reloads row 99 with the new standard, shown here
                ' with four decimals for Lv.
                Assert.Equal("99||0|0|Jalnevo 93K|0.2831|0.2971|100.0000", Row(f, 99))
                ' The form is enabled again after the modal panel closes.
                Assert.True(f.Enabled)
            End Sub,
            Sub(d)
                If d.Name <> "FormCaSetting" Then d.DialogResult = DialogResult.OK : Exit Sub
                Find(Of ComboBox)(d, "ComboDefaultStdVal").SelectedItem = "9300K"
                Click(d, "CommandSet")
            End Sub)
    End Sub

    ''' <summary>The CH00 rule also holds when the instrument's channel is moved from the CA panel.</summary>
    <Fact>
    Public Sub UpdateEventFollowsTheInstrumentChannelWithTheCh00Rule()
        Dim texts = Run(White,
            Sub(f)
                Dim update = FormType.GetMethod("CaControl1_UpdateEvent", AnyMember)
                Memory().ChannelNO = 0
                ' The handler is called directly, after the memory channel has been set. It
                ' follows that channel just as a grid pick does, including the channel 0 rule.
                update.Invoke(f, {Nothing, Nothing})
                Assert.True(Find(Of RadioButton)(f, "OptionRefData").Checked)
                Assert.Equal("<CH 0>", Find(Of TextBox)(f, "TextID").Text)
                Memory().ChannelNO = 5
                update.Invoke(f, {Nothing, Nothing})
                Assert.True(Find(Of RadioButton)(f, "OptionRefCal").Checked)
                Assert.True(Find(Of DataGridView)(f, "grdDataList").Rows(5).Selected)
            End Sub)
        Assert.Contains("[White Data Set] mode", texts(1))
        Assert.Contains("[White Cal] mode", texts(2))
    End Sub

    ''' <summary>SetCalData: which slots each Cal Type checks, and the x, y, Lv and x + y &lt; 1 limits.</summary>
    <Fact>
    Public Sub SetCalDataChecksTheReferencesTheCalTypeUses()
        ' The form is created but never shown, so only the controls built by its constructor are
        ' used. Using disposes it at the end.
        Using f = DirectCast(Activator.CreateInstance(FormType, True), Form)
            ' As typed: the caption names the colour, and leaving each box keeps its value.
            Dim setRef = Sub(colour As String, x As String, y As String, lv As String)
                             Find(Of GroupBox)(f, "FrameCurrentCSData").Text = colour & " Data"
                             For Each b In {("TextCurrentx", x), ("TextCurrenty", y), ("TextCurrentLv", lv)}
                                 Find(Of TextBox)(f, b.Item1).Text = b.Item2
                                 GetType(Control).GetMethod("OnLeave", AnyMember).Invoke(Find(Of TextBox)(f, b.Item1), {EventArgs.Empty})
                             Next
                         End Sub
            Dim check = Function() CBool(FormType.GetMethod("SetCalData", AnyMember).Invoke(f, Nothing))
            Find(Of RadioButton)(f, "OptionID").Checked = True
            ' With ID set alone, no reference is checked, so empty boxes pass.
            Assert.True(check())
            Find(Of RadioButton)(f, "OptionRefCal").Checked = True
            Assert.False(check())
            setRef("White", "0.6", "0.4", "100")
            ' Here 0.6 + 0.4 = 1.0, which fails x + y < 1. The next setting, 0.6 and 0.39 (sum
            ' 0.99), fails only because Lv is 0.
            Assert.False(check())
            setRef("White", "0.6", "0.39", "0")
            Assert.False(check())
            setRef("White", "0.6", "0.39", "100")
            Assert.True(check())
            Find(Of RadioButton)(f, "OptionUserCal").Checked = True
            ' User Cal also needs red, green and blue; the white set above is kept.
            Assert.False(check())
            For Each colour In {"Red", "Green", "Blue"}
                setRef(colour, "0.3", "0.3", "10")
            Next
            Assert.True(check())
        End Using
    End Sub

    ''' <summary>AnalizeData reads each field from just after its comma, over a fixed width.</summary>
    <Fact>
    Public Sub AnalizeDataParsesTheCs1000Line()
        Dim csMain = Type.GetType("Ca200Sample_Cal.CSMain, Ca200SampleCal", True)
        Dim parse = Sub(line As String) csMain.GetMethod("AnalizeData").Invoke(Nothing, {line})
        Dim fields = Function() String.Join(" ", {"Le", "Lv", "x", "y", "Z", "xx", "yy", "ud", "vd", "T", "duv"}.Select(
            Function(n) Convert.ToString(csMain.GetField("CSdata").FieldType.GetField(n).GetValue(Member(csMain, "CSdata")), Globalization.CultureInfo.InvariantCulture)))
        ' The first nine fields are what DataLine gives for the White line. Le is Fit(100 / 683,
        ' 8) = "0.146413", and Lv is Fit(100, 9), whose six decimals make "100.000000" (10
        ' characters), so it falls back to "100.00000".
        parse("0.146413,100.00000,95.05000,100.0000,108.9000,0.3127,0.3290,0.1978,0.4683,6506,0.003259" & vbCrLf)
        Assert.Equal("0.146413 100 95.05 100 108.9 0.3127 0.329 0.1978 0.4683 6506 0.003259", fields())
        ' Fields shorter than the widths DataLine fills are read just as well.
        parse("1,2,3,4,5,0.1,0.2,0.3,0.4,2000,-0.01")
        Assert.Equal("1 2 3 4 5 0.1 0.2 0.3 0.4 2000 -0.01", fields())
        parse("ER00")
        parse("")
        ' "ER00" and an empty line leave CSdata holding the previous values.
        Assert.Equal("1 2 3 4 5 0.1 0.2 0.3 0.4 2000 -0.01", fields())
    End Sub

End Class
