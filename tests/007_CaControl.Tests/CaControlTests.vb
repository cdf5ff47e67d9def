Imports System.IO
Imports Xunit

''' <summary>
''' The CaControl panel as the programs host it (CaControlWrapper), on the instrument stand-in.
''' The settings file lands under a temporary local application data folder.
''' </summary>
Public Class CaControlTests
    Implements IDisposable

    Private ReadOnly dataHome As String = Path.Combine(Path.GetTempPath(), "catest" & Guid.NewGuid().ToString("N"))
    Private ReadOnly readings As String = Path.Combine(dataHome, "readings.txt")
    Private ReadOnly ca As CA200SRVRLib.Ca
    Private ReadOnly hostForm As New Form

    Public Sub New()
        Directory.CreateDirectory(dataHome)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataHome)
        File.WriteAllText(readings, "95.05 100 108.9 1.5 -40" & vbLf)
        Environment.SetEnvironmentVariable("CA200_READINGS", readings)
        Dim ca200 As New CA200SRVRLib.Ca200
        ca200.AutoConnect()
        ca = ca200.SingleCa
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        hostForm.Dispose()
        Directory.Delete(dataHome, True)
    End Sub

    Private ReadOnly Property IniPath As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DRADEVIO", "CA-SDK", "CA200.ini")
        End Get
    End Property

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

    ''' <summary>The data row Save writes, split into fields.</summary>
    Private Function SavedRow() As String()
        Return File.ReadAllLines(IniPath)(1).Split(","c)
    End Function

    <Fact>
    Public Sub K1_FirstUseMakesTheSettingsFileAndListsItsDataName()
        Dim panel As New CaControl
        Assert.True(File.Exists(IniPath))
        Assert.StartsWith("""DataName"",""DisplayMode""", File.ReadAllLines(IniPath)(0))
        Dim combo = Find(Of ComboBox)(panel, "ComboSettingData")
        Assert.Equal({"DEFAULT"}, combo.Items.Cast(Of String)())
        Assert.Equal(119, SavedRow().Length)
    End Sub

    <Fact>
    Public Sub K3_UpdateCaInfoAndUpdateMemoryInfoReadTheInstrument()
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
        Assert.Equal({"5", "20"}, {row(7), row(8)})
        Assert.Equal(ca.SingleProbe.SerialNO, row(10))
        Assert.Equal("2", row(11))
        Assert.Equal("""PANEL-A""", row(19 + 5))
        Assert.Equal(2, ca.Memory.ChannelNO)
    End Sub

    <Fact>
    Public Sub K2_SetModeSendsTheChangedSettingsAndRaisesUpdate()
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        panel.UpdateMemoryInfo()
        Dim updates = 0
        AddHandler panel.Update_Renamed, Sub() updates += 1
        Dim shownSerial = ""
        Using d As New Dialogs(act:=Sub(f)
                                       shownSerial = Find(Of Label)(f, "LabelProbeSNOVal").Text
                                       Find(Of RadioButton)(f, "_OptionDisplayMode_7").Checked = True
                                       Find(Of ComboBox)(f, "ComboMemoryCHVal").SelectedIndex = 4
                                       Find(Of Button)(f, "CommandSet").PerformClick()
                                   End Sub)
            Find(Of Button)(panel, "CommandCaSetting").PerformClick()
        End Using
        Assert.Equal(ca.SingleProbe.SerialNO, shownSerial)
        Assert.Equal(7, ca.DisplayMode)
        Assert.Equal(4, ca.Memory.ChannelNO)
        Assert.Equal(1, updates)
        Assert.True(hostForm.Enabled AndAlso panel.Enabled)
    End Sub

    <Fact>
    Public Sub K2_ClosingWithoutSetModeSendsNothing()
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
        Assert.Equal(0, ca.DisplayMode)
        Assert.Equal(0, updates)
    End Sub

    <Fact>
    Public Sub K3_AnInternalSyncFrequencyIsKeptAsIntMode()
        ca.SyncMode = 59.94F
        Dim panel = Hosted()
        panel.UpdateCaInfo()
        panel.Save("SYNC")
        Dim row = SavedRow()
        Assert.Equal({"59.94", "4"}, {row(2), row(3)})
    End Sub
End Class
