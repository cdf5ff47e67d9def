Imports System.IO
Imports Xunit

''' <summary>
''' The CaControl panel as the programs host it (CaControlWrapper), on the instrument stand-in.
''' The settings file lands under a temporary local application data folder.
''' </summary>
Public Class CaControlTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own data folder: xUnit builds a new instance of the class for every test,
    ''' and the GUID in "N" form adds 32 hex digits with no dashes to the name.
    ''' </summary>
    Private ReadOnly dataHome As String = Path.Combine(Path.GetTempPath(), "catest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly readings As String = Path.Combine(dataHome, "readings.txt")
    Private ReadOnly ca As CA200SRVRLib.Ca
    ''' <summary>
    ''' One host form is shared by every Hosted call in a test, so each call adds another wrapper to
    ''' it. Dispose releases it.
    ''' </summary>
    Private ReadOnly hostForm As New Form

    ''' <summary>
    ''' The environment variables are set before Ca200 is created and connected, so everything that
    ''' reads them from then on sees this test's folder and readings file.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dataHome)
        ' On Mono, LocalApplicationData resolves through XDG_DATA_HOME, which places IniPath
        ' inside dataHome.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataHome)
        ' One line of five space-separated numbers, ended by a line feed.
        File.WriteAllText(readings, "95.05 100 108.9 1.5 -40" & vbLf)
        Environment.SetEnvironmentVariable("CA200_READINGS", readings)
        Dim ca200 As New CA200SRVRLib.Ca200
        ca200.AutoConnect()
        ca = ca200.SingleCa
    End Sub

    ''' <summary>
    ''' The recursive delete also removes CA200.ini, so each test starts without a settings file.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        hostForm.Dispose()
        Directory.Delete(dataHome, True)
    End Sub

    Private ReadOnly Property IniPath As String
        Get
            ' The path is rebuilt on each read, so it follows the XDG_DATA_HOME value set in the
            ' constructor.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DRADEVIO", "CA-SDK", "CA200.ini")
        End Get
    End Property

    ''' <summary>
    ''' Returns the panel that lives inside the wrapper, not a bare CaControl. The form is shown
    ''' before the panel is wired to the connected Ca, its probe and its memory.
    ''' </summary>
    Private Function Hosted() As CaControl
        Dim host As New CaControlWrapper
        hostForm.Controls.Add(host)
        hostForm.Show()
        Dim panel = host.cacontrolobj
        panel.Ca = ca
        panel.Probe = ca.SingleProbe
        panel.Memory = ca.Memory
        Return panel
    End Function

    ''' <summary>
    ''' Opens the dialog with the panel's button, hands it to edit, then closes it; the message boxes
    ''' that edit opens are answered OK (by a timer of their own: Mono fires no timer whose tick is
    ''' still running). Returns their texts; what edit throws is thrown here.
    ''' </summary>
    Private Function EditSettings(panel As CaControl, edit As Action(Of Form)) As String
        ' The edit runs inside a timer tick, where an exception would not reach the test. It is
        ' kept here and thrown again after the dialog has closed, with the original as the inner
        ' exception.
        Dim failure As Exception = Nothing
        Dim texts = ""
        Using d As New Dialogs(act:=Sub(f)
                                       ' The inner Dialogs answers every modal form except the
                                       ' settings dialog f itself.
                                       Using boxes As New Dialogs(act:=Sub(b) If b IsNot f Then b.DialogResult = DialogResult.OK)
                                           Try
                                               edit(f)
                                           Catch ex As Exception
                                               failure = ex
                                           End Try
                                           ' Texts are read before boxes is disposed, while every
                                           ' message answered during the edit is still in it.
                                           texts = boxes.AllText
                                       End Using
                                       ' Closing f ends the modal dialog, which lets the
                                       ' PerformClick below return.
                                       f.Close()
                                   End Sub)
            ' The click opens the dialog modally and blocks until it closes. The timer ticks
            ' inside that modal loop.
            Find(Of Button)(panel, "CommandCaSetting").PerformClick()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return texts
    End Function

    ''' <summary>Types text into the dialog's box and leaves it for the Set Mode button.</summary>
    Private Function TypeAndLeave(f As Form, box As String, text As String) As String
        Dim t = Find(Of TextBox)(f, box)
        ' Focusing the box and then the Set button makes the box lose focus, which triggers the
        ' panel's check of what was typed. The return value is the text after that check.
        t.Focus()
        t.Text = text
        Find(Of Button)(f, "CommandSet").Focus()
        Return t.Text
    End Function

    ''' <summary>The data row Save writes, split into fields.</summary>
    Private Function SavedRow() As String()
        ' Reads only the second line, the first data row after the header. The split ignores
        ' quotes, so a quoted name keeps its quotes, as in "NOW".
        Return File.ReadAllLines(IniPath)(1).Split(","c)
    End Function

    <Fact>
    Public Sub FirstUseMakesTheSettingsFileAndListsItsDataName()
        Dim panel As New CaControl
        Assert.True(File.Exists(IniPath))
        Assert.StartsWith("""DataName"",""DisplayMode""", File.ReadAllLines(IniPath)(0))
        Dim combo = Find(Of ComboBox)(panel, "ComboSettingData")
        Assert.Equal({"DEFAULT"}, combo.Items.Cast(Of String)())
        ' A fresh file's DEFAULT row has 119 comma-separated fields.
        Assert.Equal(119, SavedRow().Length)
    End Sub

    <Fact>
    Public Sub UpdateCaInfoAndUpdateMemoryInfoReadTheInstrument()
        ' Channel 5 gets an ID, then channel 2 is made current. The test then checks that the ID
        ' of a non-current channel is saved at field 19+5 = 24, and that the current channel ends
        ' at 2 again.
        ca.Memory.ChannelNO = 5
        ca.Memory.SetChannelID("PANEL-A")
        ca.Memory.ChannelNO = 2
        ca.DisplayMode = 7
        ca.SetAnalogRange(5, 20)
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        panel.UpdateMemoryInfo()
        panel.Save("NOW")
        Dim row = SavedRow()
        Assert.Equal("""NOW""", row(0))
        Assert.Equal("7", row(1))
        ' Fields 7 and 8 hold the analog range 5 and 20.
        Assert.Equal({"5", "20"}, {row(7), row(8)})
        Assert.Equal(ca.SingleProbe.SerialNO, row(10))
        Assert.Equal("2", row(11))
        Assert.Equal("""PANEL-A""", row(19 + 5))
        Assert.Equal(2, ca.Memory.ChannelNO)
    End Sub

    <Fact>
    Public Sub SetModeSendsTheChangedSettingsAndRaisesUpdate()
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        panel.UpdateMemoryInfo()
        Dim updates = 0
        AddHandler panel.Update_Renamed, Sub() updates += 1
        Dim shownSerial = ""
        Using d As New Dialogs(act:=Sub(f)
                                       shownSerial = Find(Of Label)(f, "LabelProbeSNOVal").Text
                                       Find(Of RadioButton)(f, "_OptionDisplayMode_7").Checked = True
                                       ' Index 4 becomes ChannelNO 4, checked below.
                                       Find(Of ComboBox)(f, "ComboMemoryCHVal").SelectedIndex = 4
                                       Find(Of Button)(f, "CommandSet").PerformClick()
                                   End Sub)
            Find(Of Button)(panel, "CommandCaSetting").PerformClick()
        End Using
        Assert.Equal(ca.SingleProbe.SerialNO, shownSerial)
        Assert.Equal(7, ca.DisplayMode)
        Assert.Equal(4, ca.Memory.ChannelNO)
        Assert.Equal(1, updates)
        ' After the dialog closes, both the host form and the panel are enabled again.
        Assert.True(hostForm.Enabled AndAlso panel.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingWithoutSetModeSendsNothing()
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        Dim updates = 0
        AddHandler panel.Update_Renamed, Sub() updates += 1
        Using d As New Dialogs(act:=Sub(f)
                                       Find(Of RadioButton)(f, "_OptionDisplayMode_7").Checked = True
                                       f.Close()
                                   End Sub)
            Find(Of Button)(panel, "CommandCaSetting").PerformClick()
        End Using
        ' DisplayMode stays at 0, as it was before the dialog, because the choice is only sent by
        ' Set Mode.
        Assert.Equal(0, ca.DisplayMode)
        Assert.Equal(0, updates)
    End Sub

    <Fact>
    Public Sub AnInternalSyncFrequencyIsKeptAsIntMode()
        ca.SyncMode = 59.94F
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        panel.Save("SYNC")
        Dim row = SavedRow()
        ' An internal sync of 59.94 is saved as 59.94 in field 2 and as mode 4 in field 3.
        Assert.Equal({"59.94", "4"}, {row(2), row(3)})
    End Sub

    <Fact>
    Public Sub ARangeThatIsNoNumberIsReportedAndReset()
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        Dim shown As New List(Of String)
        Dim texts = EditSettings(panel, Sub(f)
                                            For Each box In {"TextColorRange0", "TextColorRange1", "TextFlickerRange"}
                                                ' Each box holding "." is reset to 10.
                                                shown.Add(TypeAndLeave(f, box, "."))
                                            Next
                                        End Sub)
        Assert.Equal({"10", "10", "10"}, shown)
        ' Three occurrences of the range text split the string into four pieces, so Length - 1 =
        ' 3.
        Assert.Equal(3, Split(texts, "(0.1<= Range <100.0)").Length - 1)
    End Sub

    <Fact>
    Public Sub AVsyncWithTwoPointsIsReportedAndResetTo60()
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        Dim shown = ""
        Dim texts = EditSettings(panel, Sub(f)
                                            ' Option 4 selects the mode in which TextVsync is
                                            ' used. "60.5.3" has two decimal points, so it is
                                            ' reset to 60, and Set Mode then sends 60.
                                            Find(Of RadioButton)(f, "_OptionSyncMode_4").Checked = True
                                            shown = TypeAndLeave(f, "TextVsync", "60.5.3")
                                            Find(Of Button)(f, "CommandSet").PerformClick()
                                        End Sub)
        Assert.Equal("60", shown)
        Assert.Contains("(40.0 <= Vsync <=200.0)", texts)
        Assert.Equal(60, ca.SyncMode)
    End Sub

    <Fact>
    Public Sub ACommaCultureSavesFractionsThatLoadReadsBack()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE uses a comma as its decimal separator. A row that is still 119 fields long shows
        ' that 59.94 was not written with a comma that splits a field.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ca.SyncMode = 59.94F
            Dim panel = Hosted()
            panel.UpdateCaInfo()
            panel.Save("SYNC")
            Assert.Equal(119, SavedRow().Length)
            ' SyncMode is changed to 1 before the load, so getting 59.94 back proves that
            ' Load_Renamed read the saved value.
            ca.SyncMode = 1
            panel.Load_Renamed("SYNC")
            Assert.Equal(59.94F, ca.SyncMode)
        Finally
            ' The thread's culture is put back even when an assertion fails, so later code on this
            ' thread is not affected.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class
