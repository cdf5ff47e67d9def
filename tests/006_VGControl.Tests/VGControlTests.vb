Imports System.IO
Imports Xunit

''' <summary>
''' The VG panel as 002-004 host it: a VGControlWrapper on a shown form, its vgcontrolobj started
''' on port 1. The SerialPort stand-in opens "COM1" in the working directory as a file, so an empty
''' file there records what is sent (CR after each command). VgMain reads and writes PgFile.txt in
''' Application.StartupPath, which under the console runner is the runner's own folder: each test
''' puts the shipped file there and leaves the folder as it found it.
''' </summary>
Public Class VGControlTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "vgtest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Private pg As PgFileInRunner
    Private ReadOnly form As New Form
    Private ReadOnly vg As VGControl
    Private Const Timing9 As String = "TIMING,1024x768 70Hz,28,142,134,1024,1328,56475,1,3,29,6,768,806,1,700"

    Public Sub New()
        Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        pg = New PgFileInRunner
        Dim host As New VGControlWrapper
        form.Controls.Add(host)
        form.Show()
        vg = host.vgcontrolobj
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        vg.ControlEnd()
        form.Close()
        ' frmCom and its dialogs only hide or close; left to the finalizer at unload, Mono's
        ' Form.Dispose fails on their owners.
        Dim com = FormField(vg, "frmComInst")
        If com IsNot Nothing Then
            For Each f In {FormField(com, "frmPGInst"), FormField(com, "frmSquaInst"), com}
                If f IsNot Nothing Then f.Dispose()
            Next
        End If
        Environment.CurrentDirectory = oldDir
        pg.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Start(Optional withPort As Boolean = True) As Boolean
        If withPort Then File.WriteAllText("COM1", "")
        Dim ok As Boolean
        vg.ControlInitialize(1, ok)
        Return ok
    End Function

    ''' <summary>The commands recorded so far, or those after the first <paramref name="skip"/>.</summary>
    Private Function Sent(Optional skip As Integer = 0) As String()
        Return Recorded(Path.Combine(dir, "COM1"), skip)
    End Function

    Private Shared Function FormField(owner As Object, name As String) As Form
        Return DirectCast(owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner), Form)
    End Function

    Private ReadOnly handlers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly texts As New List(Of String)

    ''' <summary>
    ''' Runs open, which shows a modal form, under a Dialogs that hands each new modal form once to
    ''' the handler for its name and answers the others (message boxes) Cancel, keeping their texts.
    ''' Mono does not tick a timer whose handler is still running, so nested modals go through here.
    ''' </summary>
    Private Sub Answering(open As Action)
        Using d As New Dialogs(act:=Sub(f)
                                        Dim handler As Action(Of Form) = Nothing
                                        If Not handlers.TryGetValue(f.Name, handler) Then
                                            f.DialogResult = DialogResult.Cancel
                                        ElseIf handled.Add(f) Then
                                            handler(f)
                                        End If
                                    End Sub)
            open()
            texts.AddRange(d.Texts)
        End Using
    End Sub

    ''' <summary>Clicks "..." and hands frmCom to onCom, then closes it.</summary>
    Private Sub UseCom(onCom As Action(Of Form))
        handlers("frmCom") = Sub(f)
                                 onCom(f)
                                 f.Close()
                             End Sub
        Answering(Sub() Find(Of Button)(vg, "CommandEdit").PerformClick())
    End Sub

    ''' <summary>Clicks the frmCom button that opens the named dialog and hands that to onDialog.</summary>
    Private Sub UseDialog(com As Form, button As String, dialog As String, onDialog As Action(Of Form))
        handlers(dialog) = onDialog
        Answering(Sub() Find(Of Button)(com, button).PerformClick())
    End Sub

    <Fact>
    Public Sub InitialiseSendsKeysAndTiming9AndEndStopsSending()
        Assert.True(Start())
        Dim combo = Find(Of ComboBox)(vg, "ComboTimingData")
        Assert.Equal(13, combo.Items.Count)
        Assert.Equal(9, combo.SelectedIndex)
        Dim keys = Enumerable.Range(1, 18).Where(Function(k) k <> 13).Select(Function(k) "KEY," & k & ",OFF")
        Assert.Equal(keys.Concat({Timing9}), Sent())
        vg.ControlEnd()
        vg.Pattern = 0
        Assert.Equal(18, Sent().Length)
    End Sub

    <Fact>
    Public Sub WithoutThePortInitialiseIsFalseAndLaterCallsDoNothing()
        Assert.False(Start(withPort:=False))
        vg.Pattern = 0
        vg.RedLevel = 10
        Find(Of ComboBox)(vg, "ComboTimingData").SelectedIndex = 2
        Assert.False(File.Exists(Path.Combine(dir, "COM1")))
    End Sub

    <Fact>
    Public Sub PatternLevelsAndSwitchesAreSentAndOutOfRangeDropped()
        Start()
        Dim n = Sent().Length
        vg.Pattern = 0
        vg.Pattern = 7
        vg.SetVideoLevel(10, 20, 30)
        vg.RedLevel = 128
        vg.GreenLevel = 300
        vg.SetVideoLevel(1, 2, 256)
        vg.SetGVideoLevel(255, 0, 5)
        vg.BlueSW = False
        Assert.Equal({"PATTERN,0,50,50,20,20", "VIDEOLEVEL,10,20,30", "VIDEOLEVEL,128,20,30",
                      "GVIDEOLEVEL,255,0,5", "GRAPHIC", "BLUE,OFF"}, Sent(n))
    End Sub

    <Fact>
    Public Sub TimingChosenInTheComboIsSent()
        Start()
        Dim n = Sent().Length
        Find(Of ComboBox)(vg, "ComboTimingData").SelectedIndex = 2
        Assert.Equal({"TIMING,640x480 75Hz,16,120,64,640,840,37500,0,1,16,3,480,500,0,700",
                      "PATTERN,1,50,50,20,20"}, Sent(n))
    End Sub

    <Fact>
    Public Sub ComButtonsSendTheirPatternsAndTheHostIsUsableAfterwards()
        Start()
        Dim n = Sent().Length
        UseCom(Sub(f)
                   Find(Of CheckBox)(f, "_chkRGB_0").Checked = True
                   Find(Of CheckBox)(f, "_chkRGB_1").Checked = False
                   Find(Of CheckBox)(f, "_chkRGB_2").Checked = True
                   For Each b In {"cmdFlicker", "cmdSquare", "cmdDispTiming", "cmdWindow"}
                       Find(Of Button)(f, b).PerformClick()
                   Next
               End Sub)
        Dim switch = "PATTERNSWITCH,R_ON,G_OFF,B_ON,OPTION1=OFF,OPTION2={0},WINDOW={1},CHARA={2}"
        Dim steps = Enumerable.Range(0, 13).Select(Function(i) String.Format("100,100,{0},0,{0}", i * 20))
        Dim expected = {Timing9, "PATTERNSET,GRAPHIC,100,100,255,255,255", String.Format(switch, "OFF", "OFF", "ON"),
                        String.Format(switch, "OFF", "OFF", "OFF")}.
            Concat(steps.SelectMany(Function(s) {"PATTERNSET,GRAPHIC," & s, "GRAPHIC"})).
            Concat({String.Format(switch, "ON", "OFF", "OFF"), String.Format(switch, "OFF", "ON", "OFF")}).
            Concat(steps.Select(Function(s) "PATTERNSET,WINDOW," & s))
        Assert.Equal(expected, Sent(n))
        Assert.True(form.Enabled)
        Assert.True(vg.Enabled)
    End Sub

    <Fact>
    Public Sub ComListsEachTimingOnceAtEveryOpen()
        Start()
        Dim listed As New List(Of String())
        For pass = 1 To 2
            UseCom(Sub(f) listed.Add(Find(Of ComboBox)(f, "cobTimingName").Items.Cast(Of String)().ToArray()))
            handled.Clear()
        Next
        Dim names = Find(Of ComboBox)(vg, "ComboTimingData").Items.Cast(Of String)().ToArray()
        Assert.Equal({names, names}, listed)
    End Sub

    <Fact>
    Public Sub TimingEditRestoresARejectedFieldAndOkKeepsTheChangedTimingAsANewEntry()
        Start()
        Dim n = Sent().Length
        Dim restored = ""
        UseCom(Sub(com) UseDialog(com, "cmdTiming", "frmPGset",
                                  Sub(f)
                                      Dim sync = Find(Of TextBox)(f, "_txtVset_2")
                                      Dim name = Find(Of TextBox)(f, "txtName")
                                      f.ActiveControl = sync
                                      sync.Text = "0"
                                      Answering(Sub() f.ActiveControl = name)
                                      restored = sync.Text
                                      name.Text = "1024x768 edited"
                                      f.ActiveControl = Find(Of Button)(f, "cmdOK")
                                      Find(Of Button)(f, "cmdOK").PerformClick()
                                  End Sub))
        Assert.Contains(texts, Function(t) t.Contains("V Sync Width (1-99)"))
        Assert.Equal("6[line]", restored)
        Dim edited = "1024x768 edited,28,142,134,1024,1328,56475,1,3,29,6,768,806,1,700"
        Assert.Equal({Timing9, "TIMING," & edited, "PATTERN,1,50,50,20,20"}, Sent(n))
        Dim lines = File.ReadAllLines(pg.FilePath)
        Assert.Equal(14, lines.Length)
        Assert.Equal(edited, lines(13))
        Dim combo = Find(Of ComboBox)(vg, "ComboTimingData")
        Assert.Equal(14, combo.Items.Count)
        Assert.Equal("1024x768 edited", combo.SelectedItem)
    End Sub

    <Fact>
    Public Sub PatternEditOkSendsTheSquare()
        Start()
        Dim n = Sent().Length
        UseCom(Sub(com) UseDialog(com, "cmdSqSet", "FrmSquaSet",
                                  Sub(f)
                                      Find(Of TextBox)(f, "txtPosX").Text = "20"
                                      Find(Of TextBox)(f, "txtPosY").Text = "30"
                                      Find(Of TextBox)(f, "txtBoxSizeX").Text = "30"
                                      Find(Of TextBox)(f, "txtBoxSizeY").Text = "40"
                                      Find(Of Button)(f, "cmdOk").PerformClick()
                                  End Sub))
        Assert.Equal({Timing9, "PATTERN,1,20,30,30,40"}, Sent(n))
    End Sub

    ''' <summary>
    ''' A device answering twice through a FIFO named COM1, the first answer in two pieces: each
    ''' readData returns the next whole answer (up to its CR LF), the second only once it has arrived.
    ''' </summary>
    <Fact>
    Public Sub ReadDataReturnsEachWholeReplyInTurn()
        Dim fifo = Path.Combine(dir, "COM1")
        Process.Start("mkfifo", fifo).WaitForExit()
        Dim device As FileStream = Nothing
        Dim opening = Task.Run(Sub() device = New FileStream(fifo, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1))
        RsCom.usrCom.intCommPort = 1
        RsCom.COM_Open(RsCom.usrCom)
        opening.Wait()
        Dim answer = Sub(reply As String)
                         device.Write(Text.Encoding.ASCII.GetBytes(reply), 0, reply.Length)
                         device.Flush()
                     End Sub
        Try
            answer("OK,")
            Task.Delay(300).ContinueWith(Sub(t) answer("1.0" & vbCrLf))
            Dim first = "", second = ""
            RsCom.readData(2, first)
            Task.Delay(300).ContinueWith(Sub(t) answer("OK00" & vbCrLf))
            RsCom.readData(2, second)
            Assert.Equal("OK,1.0" & vbCrLf, first)
            Assert.Equal("OK00" & vbCrLf, second)
        Finally
            RsCom.comFrm.Close()
            device.Close()
        End Try
    End Sub
End Class
