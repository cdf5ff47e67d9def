Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit

''' <summary>
''' The library's example (Form1, as StartupLauncher.main creates it) and its diagram (xyControl in
''' ColorSpaceControlWrapper), shown non-modally on the X display; private state through reflection.
''' </summary>
Public Class ColorSpaceControlTests
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private form As ColorSpaceControl.Form1
    Private xy As New ColorSpaceControl.xyControl

    ''' <summary>Form1 as StartupLauncher.main makes it, shown without blocking.</summary>
    Private Sub ShowForm1()
        form = New ColorSpaceControl.Form1
        form.Show()
        Pump()
        xy = DirectCast(form.Controls(0), ColorSpaceControl.ColorSpaceControlWrapper).xycontrolobj
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form?.Close()
        form?.Dispose()
    End Sub

    Private Shared Sub Pump()
        For i = 1 To 15
            Application.DoEvents()
            Thread.Sleep(20)
        Next
    End Sub

    Private Function Member(name As String) As Object
        Dim f = GetType(ColorSpaceControl.xyControl).GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(xy)
        Return GetType(ColorSpaceControl.xyControl).GetProperty(name, Flags).GetValue(xy)
    End Function

    Private Sub SetField(name As String, value As Object)
        GetType(ColorSpaceControl.xyControl).GetField(name, Flags).SetValue(xy, value)
    End Sub

    Private Function Run(name As String, ParamArray args() As Object) As Object
        Return GetType(ColorSpaceControl.xyControl).GetMethod(name, Flags).Invoke(xy, args)
    End Function

    Private ReadOnly Property Panel As Control
        Get
            Return DirectCast(Member("XyPanel"), Control)
        End Get
    End Property

    ''' <summary>Indices of the point markers shown now, e.g. "1,2".</summary>
    Private Function Shown() As String
        Dim markers = DirectCast(Member("imgMeasOK"), PictureBox())
        Return String.Join(",", Enumerable.Range(0, 1100).Where(Function(i) markers(i).Visible))
    End Function

    ''' <summary>What the screen shows of the control's client area.</summary>
    Private Shared Function Snap(c As Control) As Bitmap
        Dim b As New Bitmap(c.ClientSize.Width, c.ClientSize.Height)
        Using g = Graphics.FromImage(b)
            g.CopyFromScreen(c.PointToScreen(Point.Empty), Point.Empty, b.Size)
        End Using
        Return b
    End Function

    Private Shared Function Count(b As Bitmap, test As Func(Of Color, Boolean), Optional column As Integer = -1) As Integer
        Dim n = 0
        For x = If(column < 0, 0, column) To If(column < 0, b.Width - 1, column)
            For y = 0 To b.Height - 1
                If test(b.GetPixel(x, y)) Then n += 1
            Next
        Next
        Return n
    End Function

    Private Shared ReadOnly Coloured As Func(Of Color, Boolean) = Function(c) Math.Max(Math.Abs(CInt(c.R) - c.G), Math.Abs(CInt(c.G) - c.B)) > 60
    Private Shared ReadOnly Dark As Func(Of Color, Boolean) = Function(c) c.R < 90 AndAlso c.G < 90 AndAlso c.B < 90

    <Fact>
    Public Sub Form1ShowsTheDiagramWithItsSamplePoint()
        ShowForm1()
        ' (0.33, 0.45) on the 225-pixel panel, less half the 5-pixel marker.
        Dim marker = DirectCast(Member("imgMeasOK"), PictureBox())(1)
        Assert.Equal("1", Shown())
        Assert.Equal(New Point(85, 104), marker.Location)
        Assert.True(Dark(Snap(Panel).GetPixel(87, 106)))
    End Sub

    <Fact>
    Public Sub LocusCurveAndGridSurviveRepaintsAndZoomRedrawsThem()
        ShowForm1()
        Dim before = Snap(Panel)
        ' The vertical grid line at x 0.1 is pixel 26; the locus and blackbody curve are coloured.
        Assert.True(Count(before, Dark, 26) > 80)
        Assert.True(Count(before, Coloured) > 300)
        Dim labels = Snap(xy)
        Panel.Invalidate()
        xy.Invalidate()
        Pump()
        Assert.Equal(Count(before, Coloured), Count(Snap(Panel), Coloured))
        Assert.Equal(Count(labels, Dark), Count(Snap(xy), Dark))

        ' Right-click at the panel's middle: the zoom centre, then the 200% item.
        Run("xyControl_MouseUp", Panel, New MouseEventArgs(MouseButtons.Right, 1, 112, 112, 0))
        DirectCast(Member("X200ToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Pump()
        Assert.Equal(2S, Member("Magnification"))
        Dim zoomed = Snap(Panel)
        Assert.NotEqual(Count(before, Dark, 26), Count(zoomed, Dark, 26))
        Assert.True(Count(zoomed, Coloured) > 200)
        Dim leftLabels = New Rectangle(0, 0, 30, 220)
        Assert.NotEqual(Count(labels.Clone(leftLabels, labels.PixelFormat), Dark), Count(Snap(xy).Clone(leftLabels, labels.PixelFormat), Dark))
    End Sub

    <Fact>
    Public Sub PointsFromReadingsSelectionAndClear()
        ShowForm1()
        Dim dir = Path.Combine(Path.GetTempPath(), "xytest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "r.txt"), "30 40 30" & vbLf & "50 30 20" & vbLf)
        Environment.SetEnvironmentVariable("CA200_READINGS", Path.Combine(dir, "r.txt"))
        Dim ca200 As New CA200SRVRLib.Ca200
        ca200.AutoConnect()
        Dim ca = ca200.SingleCa
        xy.Probe = ca.SingleProbe
        Directory.Delete(dir, True)

        ' Form1 set slot 1 last, so readings go to slots 1 and 2; each new one hides the earlier.
        ca.Measure()
        xy.SetXYGraphData()
        ca.Measure()
        xy.SetXYGraphData()
        Assert.Equal("2", Shown())
        Assert.Equal(New Point(CInt(0.5 / 0.85 * 225) - 2, CInt(225 - 0.3 / 0.85 * 225) - 2), DirectCast(Member("imgMeasOK"), PictureBox())(2).Location)
        For i = 3 To 5
            xy.AddXYGraphData(i)
        Next
        Assert.Equal("2,3,4,5", Shown())
        xy.SetXYData(7, 0.3, 0.3)
        Assert.Equal("2,3,4,5", Shown())
        xy.SetVisibleFast(7, 7, 1099)
        Assert.Equal("2,3,4,5,7", Shown())

        ' Row selection as the programs do it: all hidden, then the chosen range in fast mode.
        xy.SetVisibleAll(False)
        Assert.Equal("", Shown())
        xy.setFastGraph(True, 4)
        xy.SetVisibleFast(4, 2, 5)
        xy.setFastGraph(False, 0)
        Assert.Equal("2,3,4", Shown())
        xy.ClearData()
        Assert.Equal("", Shown())
    End Sub

    <Fact>
    Public Sub LineErrRoutine00ClipsAgainstTheDiagramPanel()
        ShowForm1()
        ' A segment inside the 225-pixel panel keeps its first end and runs on past the second
        ' to the box enlarged by 1000 pixels; one beside the panel is not drawn.
        Dim clip = GetType(ColorSpaceControl.xyControl).Assembly.GetType("ColorSpaceControl.batei_main").GetMethod("LineErrRoutine00")
        Dim ends() As Object = {10.0F, 20.0F, 100.0F, 20.0F}
        Assert.Equal(1S, CShort(clip.Invoke(Nothing, ends)))
        Assert.Equal(New Object() {10.0F, 20.0F, 1224.0F, 20.0F}, ends)
        ends = {300.0F, 20.0F, 400.0F, 120.0F}
        Assert.Equal(0S, CShort(clip.Invoke(Nothing, ends)))
    End Sub

    <Fact>
    Public Sub ValToZahyoMapsWindowOffsetsToPanelPixels()
        ' 1x: 0..0.85 across the 225-pixel client, y upwards from the bottom edge.
        SetField("Magnification", 1S)
        Assert.Equal(225.0F, CSng(Run("ValToZahyoX", 0.85F)), 2)
        Assert.Equal(225.0F, CSng(Run("ValToZahyoY", 0.0F)), 2)
        Assert.Equal(0.0F, CSng(Run("ValToZahyoY", 0.85F)), 2)
        ' 2x: the window is 0.425 wide, so its half-width lands mid-panel.
        SetField("Magnification", 2S)
        Assert.Equal(112.5F, CSng(Run("ValToZahyoX", 0.2125F)), 2)
        Assert.Equal(112.5F, CSng(Run("ValToZahyoY", 0.2125F)), 2)
    End Sub

    <Theory>
    <InlineData(1S, 0.1F, 0.8F, 0.425F, 0.425F)>
    <InlineData(2S, 0.1F, 0.8F, 0.2125F, 0.6375F)>
    <InlineData(8S, 0.8F, 0.02F, 0.796875F, 0.053125F)>
    <InlineData(4S, 0.3F, 0.5F, 0.3F, 0.5F)>
    Public Sub OutCheckKeepsTheZoomWindowInsideTheDiagram(m As Short, xc As Single, yc As Single, wantX As Single, wantY As Single)
        SetField("Magnification", m)
        SetField("Xc", xc)
        SetField("Yc", yc)
        Run("OutCheck")
        Assert.Equal(wantX, CSng(Member("Xc")), 4)
        Assert.Equal(wantY, CSng(Member("Yc")), 4)
    End Sub
End Class
